' Keeps the main form's settings in a plain text file and runs automatic wallpaper switching for
' the list view lstFiles. StartAutoSwitch locks the scheduling controls, sets iTimer and enables
' tmrSwitchWallpaper. Each tick counts iTimer down or checks the clock against datepickerByHour,
' and calls AutoSwitchWallpaper when it is due. AutoSwitchWallpaper picks a row whose column 3
' flag is "No", marks it "Yes" and hands its folder, name and style to SetWallpaper, which writes
' the style to the registry and applies a BMP copy through SystemParametersInfo.
' LoadConfigFromFile and SaveConfigToFile must read and write the same lines in the same order.
Imports System
Imports System.Threading
Imports System.IO

Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Declared against the ANSI entry point, so lpvParam goes across as a string; SetWallpaper
    ''' passes the path of the BMP file through it.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" _
    (ByVal uAction As Integer, _
    ByVal uParam As Integer, _
    ByVal lpvParam As String, _
    ByVal fuWinIni As Integer) As Integer

    ''' <summary>
    ''' Reads one value per line in the order SaveConfigToFile writes them: random flag, repeat,
    ''' style, thumb size, timer flag, minutes or hour, list file, current wallpaper, mini mode,
    ''' Windows-start flag, width, height, window state. A missing file, a short file or a line that
    ''' fails conversion lands in the Catch, which logs the error and applies the defaults.
    ''' </summary>
    Public Sub LoadConfigFromFile(ByVal sFilename As String)

        Dim sr As StreamReader = Nothing
        Try

            Dim bSwitchByTimer As Boolean
            sr = New StreamReader(sFilename)

            radbtnRandomSwitch.Checked = CBool(sr.ReadLine)
            ' Only the random flag is stored, so the other radio button is checked here to leave
            ' one of the two selected.
            If radbtnRandomSwitch.Checked = False Then
                radbtnNormalSwitch.Checked = True
            End If
            chkRepeat.Checked = CBool(sr.ReadLine)
            cmbWallpaperStyle.Text = sr.ReadLine()
            trkbarThumbSize.Value = CInt(sr.ReadLine())
            lblThumbSize.Text = CStr(trkbarThumbSize.Value)

            ' The timer flag decides how the next line is read: as minutes text for the timer
            ' mode, or as a date for the hour picker.
            bSwitchByTimer = CBool(sr.ReadLine)
            If bSwitchByTimer = True Then
                rdbtnSwitchByTimer.Checked = True
                txtTimeBetweenSwitchs.Text = sr.ReadLine
            Else
                rdbtnSwitchByHour.Checked = True
                datepickerByHour.Value = sr.ReadLine
            End If

            lblListFileName.Text = sr.ReadLine

            ' If the saved list file no longer exists, or no list was ever saved, the form falls
            ' back to "New List" and disables the buttons that need a list file.
            If File.Exists(lblListFileName.Text) = False Or lblListFileName.Text = "New List" Then
                lblListFileName.Text = "New List"
                btnSaveAs.Enabled = False
                btnSaveWallpapersList.Enabled = False
                tlbbtnAutoswitch.Enabled = False
                btnRemoveItemFromList.Enabled = False
                conmnuitmAutoswitch.Enabled = False
                btnNewList.Enabled = False
            End If

            panCurrentWallpaper.Text = sr.ReadLine
            chkLunchMiniMode.Checked = CBool(sr.ReadLine)
            chkWindowsStartSwitch.Checked = CBool(sr.ReadLine)

            Me.Width = CInt(sr.ReadLine())
            Me.Height = CInt(sr.ReadLine())
            Me.WindowState = CType(sr.ReadLine(), FormWindowState)
            sr.Close()
        Catch ex As Exception
            ' The file is closed here too, or saving the settings to it would fail.
            If Not sr Is Nothing Then sr.Close()
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Error while loading configuration file - " & ex.Message & ", Default setting selected.")
            OBJfrmMain.setDefautlSettings()
        End Try
    End Sub

    ''' <summary>
    ''' Resets most settings, but leaves the style combo, the hour picker and the window state as
    ''' they are. The log text is the same whether the file was missing or unreadable.
    ''' </summary>
    Public Sub setDefautlSettings()
        chkLunchMiniMode.Checked = False
        chkRepeat.Checked = True
        chkWindowsStartSwitch.Checked = False
        rdbtnSwitchByTimer.Checked = True
        rdbtnSwitchByHour.Checked = False
        radbtnNormalSwitch.Checked = True
        txtTimeBetweenSwitchs.Text = "60"
        Me.Width = 640
        Me.Height = 468
        lblListFileName.Text = "New List"
        trkbarThumbSize.Value = 92
        lblThumbSize.Text = CStr(trkbarThumbSize.Value)
        lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "No config file found, setting default settings...")
    End Sub
    ''' <summary>
    ''' Writes the lines in the order LoadConfigFromFile reads them. Width and height come from
    ''' iWindowWidth and iWindowHeight rather than from Me.Width and Me.Height. Any failure is only
    ''' logged.
    ''' </summary>
    Public Sub SaveConfigToFile(ByVal sFilename As String)


        Try

            Dim sw As New StreamWriter(sFilename)
            sw.WriteLine(radbtnRandomSwitch.Checked)
            sw.WriteLine(chkRepeat.Checked)
            sw.WriteLine(cmbWallpaperStyle.Text)
            sw.WriteLine(trkbarThumbSize.Value)
            sw.WriteLine(rdbtnSwitchByTimer.Checked)
            If rdbtnSwitchByTimer.Checked Then
                sw.WriteLine(txtTimeBetweenSwitchs.Text)
            Else
                sw.WriteLine(datepickerByHour.Value)
            End If
            sw.WriteLine(lblListFileName.Text)
            sw.WriteLine(panCurrentWallpaper.Text)
            sw.WriteLine(chkLunchMiniMode.Checked)
            sw.WriteLine(chkWindowsStartSwitch.Checked)
            sw.WriteLine(iWindowWidth)
            sw.WriteLine(iWindowHeight)
            sw.WriteLine(Me.WindowState)
            sw.Close()
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Uable to save config file - " & ex.Message)
        End Try
    End Sub

    '/////////////// ALL AUTO SWITCH WALLPAPER CODE ////////////
    ' MAIN SWITCH PROC
    Private Sub tmrSwitchWallpaper_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSwitchWallpaper.Tick
        ' In timer mode iTimer is set to minutes × 60 and drops by one per tick, so 60 minutes
        ' gives 3600. UpdateTimeLeft formats it as seconds.
        If rdbtnSwitchByTimer.Checked = True Then
            If iTimer <= 0 Then
                AutoSwitchWallpaper()
                ' Without Repeat the switch may have stopped auto switch, which empties Next Switch.
                If tmrSwitchWallpaper.Enabled = False Then Exit Sub
                ' The text is converted implicitly: "5" gives 300, which the next line lowers to
                ' 299 at once.
                iTimer = txtTimeBetweenSwitchs.Text * 60
            End If

            iTimer = iTimer - 1
            panNextSwitch.Text = UpdateTimeLeft(iTimer)
        Else
            ' The comparison is made to the second. bSwitchByTimeSwitched stops a second switch
            ' when the timer ticks more than once within the matching second. It is cleared as
            ' soon as the clock moves past that second.
            If Now.ToLongTimeString = datepickerByHour.Value.ToLongTimeString Then
                If bSwitchByTimeSwitched = False Then
                    AutoSwitchWallpaper()
                    bSwitchByTimeSwitched = True
                    If tmrSwitchWallpaper.Enabled = False Then Exit Sub
                End If
            Else
                bSwitchByTimeSwitched = False
            End If

            ' Shows the time from now until the picker's time of day, not a countdown kept in
            ' iTimer.
            panNextSwitch.Text = UpdateTimeLeftByHour(datepickerByHour.Value, Now)
        End If
        ' The tray icon's tooltip repeats the countdown shown in the status panel.
        icontfMain.Text = Me.Text & " - Next switch: " & panNextSwitch.Text

    End Sub
    ''' <summary>
    ''' Formats a count of seconds as hours, minutes and seconds. Example: 3725 gives "01:02:05".
    ''' </summary>
    Private Function UpdateTimeLeft(ByVal iCurrentTimer As Integer) As String
        Dim sSeconds As String
        Dim sMins As String
        Dim sHours As String
        sSeconds = iCurrentTimer Mod 60
        sMins = Math.Floor(iCurrentTimer / 60) Mod 60
        ' Hours do not wrap at 24: 90000 seconds gives "25:00:00".
        sHours = Math.Floor(iCurrentTimer / 3600)
        If sSeconds < 10 Then sSeconds = "0" & sSeconds
        If sMins < 10 Then sMins = "0" & sMins
        If sMins = 60 Then sMins = "00"
        ' Hours are negative only for a negative count; adding 24 handles that case.
        If sHours < 0 Then sHours = sHours + 24
        If sHours < 10 Then sHours = "0" & sHours

        Return sHours & ":" & sMins & ":" & sSeconds


    End Function
    ''' <summary>
    ''' Row layout, as built by AddItemToList: Text is the file name, column 1 the folder, column 3
    ''' the "Yes"/"No" switched flag, column 5 the per-item style.
    ''' </summary>
    Private Sub AutoSwitchWallpaper()
        Dim iIndex As Integer


        'Stop all execution
        If lstFiles.Items.Count <= 0 Then
            tlbbtnAutoswitch.Pushed = False
            tlbbtnAutoswitch.Enabled = False
            StopAutoSwitch()
            MsgBox("Empty Wallpapers List, Uable to start Auto Switch.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Empty Wallpapers list")
            Exit Sub
        End If

        ' Only select the Unswitched Item
        For iIndex = 0 To lstFiles.Items.Count - 1
            If lstFiles.Items.Item(iIndex).SubItems(3).Text = "No" Then
                Exit For
            End If
        Next
        iSelectWallpaperIndex = iIndex

        ' If all item are selected then clear switch flag of all item:
        If iIndex = lstFiles.Items.Count Then
            ' With Repeat on, every flag goes back to "No" and the cycle starts again from row 0.
            If chkRepeat.Checked = True Then
                For iIndex = 0 To lstFiles.Items.Count - 1
                    lstFiles.Items.Item(iIndex).SubItems(3).Text = "No"
                    iSelectWallpaperIndex = 0
                Next
            Else
                ' Without Repeat, auto switch stops here.
                tlbbtnAutoswitch.Pushed = False
                StopAutoSwitch()
                Exit Sub
            End If
        End If

        ' At this point at least one row is "No", so the retry loop ends. The Single from Rnd is
        ' rounded on assignment to an Integer in 0..Count-1. With 4 rows, 0.5 × 3 = 1.5 rounds to
        ' row 2.
        If radbtnRandomSwitch.Checked = True Then
            'Random set wallpaper
            iSelectWallpaperIndex = Rnd() * (lstFiles.Items.Count - 1)

            Do While lstFiles.Items.Item(iSelectWallpaperIndex).SubItems(3).Text = "Yes"
                iSelectWallpaperIndex = Rnd() * (lstFiles.Items.Count - 1)
            Loop
        End If

        ' The row is marked before SetWallpaper runs, so a file that SetWallpaper skips because it
        ' is missing still counts as switched.
        lstFiles.Items.Item(iSelectWallpaperIndex).SubItems(3).Text = "Yes"

        SetWallpaper(lstFiles.Items.Item(iSelectWallpaperIndex).SubItems(1).Text, _
                    lstFiles.Items.Item(iSelectWallpaperIndex).Text, _
                    lstFiles.Items.Item(iSelectWallpaperIndex).SubItems(5).Text)

    End Sub
    ''' <summary>
    ''' An empty list only logs and disables the toolbar button. Otherwise the scheduling controls
    ''' are locked while the timer runs. The first timed switch comes after one full interval,
    ''' because iTimer starts at the full count.
    ''' </summary>
    Private Sub StartAutoSwitch()
        Try
            If lstFiles.Items.Count <= 0 Then
                lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Empty list, uable to start Auto Switch !")
                tlbbtnAutoswitch.Pushed = False
                tlbbtnAutoswitch.Enabled = False
                Exit Sub
            Else
                tlbbtnAutoswitch.Pushed = True
            End If
            txtTimeBetweenSwitchs.Enabled = False
            btnResetNextSwitch.Enabled = False
            rdbtnSwitchByHour.Enabled = False
            rdbtnSwitchByTimer.Enabled = False
            datepickerByHour.Enabled = False
            iSelectWallpaperIndex = -1

            conmnuitmAutoswitch.Text = "Stop Auto Switch"
            ' CInt throws on non-numeric text. The Catch logs the error and the timer stays off.
            iTimer = CInt(txtTimeBetweenSwitchs.Text) * 60

            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Auto Switch turned on")
            tmrSwitchWallpaper.Enabled = True
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Error while starting auto switch mode - " & ex.Message & ControlChars.NewLine & ex.Source & ControlChars.NewLine & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Undoes the locking done by StartAutoSwitch and clears the countdown panel. Callers reset the
    ''' toolbar button's Pushed state themselves.
    ''' </summary>
    Private Sub StopAutoSwitch()

        conmnuitmAutoswitch.Text = "Start Auto Switch"
        tmrSwitchWallpaper.Enabled = False
        lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Auto Switch turned off")
        txtTimeBetweenSwitchs.Enabled = True
        btnResetNextSwitch.Enabled = True
        rdbtnSwitchByHour.Enabled = True
        rdbtnSwitchByTimer.Enabled = True
        datepickerByHour.Enabled = True
        panNextSwitch.Text = ""

    End Sub
    Private Function AddItemToList(ByVal sItemFilename As String)

        Dim iLastSlash As Integer

        ' LCase makes the extension check case-insensitive, so "PIC.JPG" is accepted. Any other
        ' file is skipped without a message.
        If LCase(sItemFilename).EndsWith("jpg") = True Or LCase(sItemFilename).EndsWith("bmp") = True Then
            Dim nNewItem As New ListViewItem
            Dim fso As Object
            Dim fil1 As Object

            fso = CreateObject("Scripting.FileSystemObject")
            fil1 = fso.GetFile(sItemFilename)
            ' InStrRev returns 0 when there is no separator. The name is then the whole string and
            ' the folder column is empty.
            iLastSlash = InStrRev(sItemFilename, IO.Path.DirectorySeparatorChar)

            nNewItem.Text = Mid(sItemFilename, iLastSlash + 1)
            ' The folder keeps its trailing separator, so folder & name rebuilds the full path.
            ' SetWallpaper and ListViewThumbnails rely on this.
            nNewItem.SubItems.Add(Mid(sItemFilename, 1, iLastSlash))
            ' The size comes from the late-bound Scripting.FileSystemObject and is divided by
            ' 1000: 2500 bytes shows as "2.5Kb".
            nNewItem.SubItems.Add((fil1.Size / 1000) & "Kb")
            nNewItem.SubItems.Add("No")
            nNewItem.SubItems.Add("Unknown")
            nNewItem.SubItems.Add("Default") 'Image Style

            If lstFiles.View = View.LargeIcon Then
                AddThumbnail(sItemFilename)
                ' AddThumbnail appends to the image list, so the new image is the last one and its
                ' index is Count - 1.
                nNewItem.ImageIndex = imglstThumbnails.Images.Count - 1

                lstFiles.Items.Add(nNewItem)
                lstFiles.Refresh()
            Else
                lstFiles.Items.Add(nNewItem)
            End If

            mnuWallpapers.Visible = True
            mnusp3.Visible = True
            ' Each added file also gets an entry in the wallpapers menu, wired to
            ' mnuWallpaperClick.
            mnuWallpapers.MenuItems.Add(Mid(sItemFilename, iLastSlash + 1))

            AddHandler mnuWallpapers.MenuItems.Item(mnuWallpapers.MenuItems.Count - 1).Click, AddressOf Me.mnuWallpaperClick
        End If
    End Function
    ''' <summary>
    ''' Subtracts the time-of-day fields separately and borrows on underflow; the date parts are
    ''' ignored. Target 08:00:00 with now 09:30:15 gives seconds 45, minutes 29 and hours -2, which
    ''' wraps to 22, so "22:29:45", the time until the target tomorrow.
    ''' </summary>
    Private Function UpdateTimeLeftByHour(ByVal dateBig As Date, ByVal dateSmall As Date) As String

        Try
            Dim iHour As Integer
            Dim iMin As Integer
            Dim iSec As Integer

            Dim sHours As String
            Dim sMins As String
            Dim sSeconds As String

            iSec = dateBig.Second - dateSmall.Second
            iMin = dateBig.Minute - dateSmall.Minute
            iHour = dateBig.Hour - dateSmall.Hour

            If iSec < 0 Then
                iSec = iSec + 60
                iMin = iMin - 1
            End If

            If iMin < 0 Then
                iMin = iMin + 60
                iHour = iHour - 1
            End If

            If iSec < 10 Then
                sSeconds = "0" & iSec
            Else
                sSeconds = iSec
            End If

            If iMin < 10 Then
                sMins = "0" & iMin
            Else
                sMins = iMin
            End If

            If iHour < 0 Then
                iHour = iHour + 24
            End If

            If iHour < 10 Then
                sHours = "0" & iHour
            Else
                sHours = iHour
            End If

            Return sHours & ":" & sMins & ":" & sSeconds
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Uable to update time left - " & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Every row is selected when the list is not empty. T3 is aborted and cleared in either case.
    ''' </summary>
    Private Sub SelectAllListItems()
        If lstFiles.Items.Count > 0 Then
            Dim nitems As ListViewItem
            For Each nitems In lstFiles.Items
                nitems.Selected = True
            Next

        End If

        T3.Abort()
        T3 = Nothing

    End Sub
    Public Sub SetWallpaper(ByVal sFilePath As String, ByVal sFilename As String, ByVal sWallpaperStyle As String)


        Try

            ' The folder column keeps its trailing separator, so joining folder and name gives the
            ' full path. A missing file returns without logging.
            If File.Exists(sFilePath & sFilename) = False Then
                Exit Sub
            End If

            ' UpdatePreviewImage runs before the save further down, which writes picPreview.Image
            ' to disk rather than the source file.
            UpdatePreviewImage(sFilePath, sFilename)

            'Set desktop wallpaper style
            _RegKey = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
            ' "Default" defers to the style chosen in the combo. Style text that matches no case
            ' writes nothing, so the previous registry values stay in effect.
            If sWallpaperStyle = "Default" Then
                Select Case cmbWallpaperStyle.Text
                    Case "Centered"
                        _RegKey.SetValue("TileWallpaper", "0")
                        _RegKey.SetValue("WallpaperStyle", "0")
                    Case "Tiled"
                        _RegKey.SetValue("TileWallpaper", "1")
                        _RegKey.SetValue("WallpaperStyle", "0")
                    Case "Stretched"
                        _RegKey.SetValue("TileWallpaper", "0")
                        _RegKey.SetValue("WallpaperStyle", "2")
                End Select
            Else
                Select Case sWallpaperStyle
                    Case "Centered"
                        _RegKey.SetValue("TileWallpaper", "0")
                        _RegKey.SetValue("WallpaperStyle", "0")
                    Case "Tiled"
                        _RegKey.SetValue("TileWallpaper", "1")
                        _RegKey.SetValue("WallpaperStyle", "0")
                    Case "Stretched"
                        _RegKey.SetValue("TileWallpaper", "0")
                        _RegKey.SetValue("WallpaperStyle", "2")
                End Select
            End If


            _RegKey.Flush()
            _RegKey.Close()

            'create new wallpaper bitmap
            If Directory.Exists(Application.StartupPath & "\WallPapers") = False Then
                Directory.CreateDirectory(Application.StartupPath & "\WallPapers")
            End If
            Dim sTempFilePath As String

            sTempFilePath = Application.StartupPath & "\WallPapers\Wallpaper.bmp"
            picPreview.Image.Save(sTempFilePath, Imaging.ImageFormat.Bmp)

            ' SPIF_UPDATEINIFILE saves the change to the user profile. The registry style
            ' values are written above so this call applies them.
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, sTempFilePath, SPIF_UPDATEINIFILE)
            ' Drops any folder and the last four characters: "sunset.jpg" gives "sunset".
            panCurrentWallpaper.Text = Mid(sFilename, InStrRev(sFilename, "\") + 1, Len(sFilename) - InStrRev(sFilename, "\") - 4)


            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & Mid(sFilename, InStrRev(sFilename, "\") + 1, Len(sFilename) - InStrRev(sFilename, "\") - 4) & " set as wallpaper")
            GC.Collect()
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Unable to set wallpaper - " & ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the whole thumbnail image list at the size shown on the label. With an empty list
    ''' it only logs the view change.
    ''' </summary>
    Private Sub ListViewThumbnails()

        Try
            If lstFiles.Items.Count < 1 Then
                lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "View Style Switched to Thumbnails")
                Exit Sub
            Else
                lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Loading Thumbnails Images...")
            End If

            Dim nItem As ListViewItem
            Dim iIndex As Integer
            Dim nSize As System.Drawing.Size
            iIndex = 0
            nSize.Width = lblThumbSize.Text
            ' The height is two thirds of the width: 92 gives 61.33, stored as 61.
            nSize.Height = lblThumbSize.Text / 1.5

            imglstThumbnails.ImageSize = nSize
            ' Clearing the image list invalidates every ImageIndex, so each row is given the index
            ' of the image it adds, in list order.
            imglstThumbnails.Images.Clear()

            lstFiles.ArrangeIcons()
            For Each nItem In lstFiles.Items
                AddThumbnail(nItem.SubItems.Item(1).Text & nItem.Text)

                nItem.ImageIndex = iIndex
                iIndex = iIndex + 1

                lstFiles.Refresh()
                System.Threading.Thread.Sleep(0)
            Next

            lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Thumbnails Loaded Successfuly")
            bThumbNeedRefresh = False

            ' After the loop the thread in T2 is aborted. The Catch skips the abort message so
            ' that this is not logged as an error.
            T2.Abort()
            T2 = Nothing
        Catch ex As Exception
            If ex.Message <> "Thread was being aborted." Then
                lstSystemLog.Items.Add(Now.ToLongTimeString & " - " & "Error loading thumbnails - " & ex.Message)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' The image list keeps its own copy, so the loaded picture is released at once.
    ''' </summary>
    Private Sub AddThumbnail(ByVal sFilename As String)
        ' The image list keeps its own copy, so the file is released as soon as the Using block
        ' ends.
        Using imgThumbnail As Image = Image.FromFile(sFilename)
            imglstThumbnails.Images.Add(imgThumbnail)
        End Using
    End Sub
    ''' <summary>
    ''' Returns "WidthxHeight", such as "1024x768", or "Unknowen" for a missing file. A file that is
    ''' not a readable image throws to the caller.
    ''' </summary>
    Private Function ImageFileResolution(ByVal sFilename As String) As String

        If File.Exists(sFilename) = False Then
            Return "Unknowen"
        End If
        Using imgPicture As Image = Image.FromFile(sFilename)
            Return CStr(imgPicture.Width) & "x" & CStr(imgPicture.Height)
        End Using
    End Function

End Class
