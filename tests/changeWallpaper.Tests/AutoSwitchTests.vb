''' <summary>
''' Drives the form's automatic wallpaper switching through its private handlers, as the timer and
''' toolbar would. Start sets the switch options on the shared form and runs the toolbar click
''' handler with the autoswitch button pushed. Tick writes the form's private iTimer field by
''' reflection and then runs the timer's tick handler once, so the caller chooses the count each
''' tick sees. UsedCount reads the fourth column, which the assertions treat as a row's used flag.
''' Most tests build their own list with NewList first, and those that leave the timer running call
''' StopAutoSwitch at their end, because one form serves every test.
''' </summary>
Public Class AutoSwitchTests
    Private Shared Sub Tick(ByVal iTimer As Integer)
        GetType(frmMain).GetField("iTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(OBJfrmMain, iTimer)
        Run("tmrSwitchWallpaper_Tick", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Sub Start(ByVal bRandom As Boolean, ByVal bRepeat As Boolean)
        OBJfrmMain.radbtnRandomSwitch.Checked = bRandom
        OBJfrmMain.radbtnNormalSwitch.Checked = Not bRandom
        OBJfrmMain.chkRepeat.Checked = bRepeat
        OBJfrmMain.rdbtnSwitchByTimer.Checked = True
        OBJfrmMain.rdbtnSwitchByHour.Checked = False
        OBJfrmMain.txtTimeBetweenSwitchs.Text = "1"
        ' Pushed is set before the click handler runs, so the handler sees the button down; the
        ' first test then expects it to be released when the list runs out.
        OBJfrmMain.tlbbtnAutoswitch.Pushed = True
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnAutoswitch))
    End Sub

    ''' <summary>
    ''' Counts the rows whose fourth column reads Yes; the random test uses this to see how many
    ''' rows have been shown since the last restart.
    ''' </summary>
    Private Shared Function UsedCount() As Integer
        Return OBJfrmMain.lstFiles.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems(3).Text = "Yes")
    End Function

    <Fact>
    Public Sub NormalOrderWithoutRepeatStopsAfterTheLastRow()
        NewList("a.jpg", "b.jpg")
        Start(False, False)
        Assert.True(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Assert.False(OBJfrmMain.txtTimeBetweenSwitchs.Enabled)

        ' With a count of 5 no switch happens: the panel shows one second less, 00:00:04, and no
        ' row is marked used.
        Tick(5)
        Assert.Equal("00:00:04", OBJfrmMain.panNextSwitch.Text)
        Assert.Equal(0, UsedCount())
        ' A count of 0 makes the tick switch to the next row, shown by name without its extension;
        ' an interval of 1 then reads 00:00:59, so the interval box is taken in minutes, and the
        ' same countdown ends the tray icon's text.
        Tick(0)
        Assert.Equal("a", OBJfrmMain.panCurrentWallpaper.Text)
        Assert.Equal("00:00:59", OBJfrmMain.panNextSwitch.Text)
        Assert.EndsWith(" - Next switch: 00:00:59", OBJfrmMain.icontfMain.Text)
        Tick(0)
        Assert.Equal("b", OBJfrmMain.panCurrentWallpaper.Text)
        ' A third tick finds no unused row and, without repeat, stops: the timer is off, the
        ' button is up, the interval box is enabled again, the last wallpaper stays and the
        ' countdown panel is emptied.
        Tick(0)
        Assert.False(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Assert.False(OBJfrmMain.tlbbtnAutoswitch.Pushed)
        Assert.True(OBJfrmMain.txtTimeBetweenSwitchs.Enabled)
        Assert.Equal("b", OBJfrmMain.panCurrentWallpaper.Text)
        Assert.Equal("", OBJfrmMain.panNextSwitch.Text)
    End Sub

    <Fact>
    Public Sub ListEmptiedWhileRunningStopsAtTheNextSwitch()
        NewList("a.jpg")
        Start(False, True)
        ' The only row is removed while the timer runs. Yes confirms the removal, and OK answers
        ' the box that the next tick is expected to show; even with repeat on, that tick stops the
        ' timer.
        SelectOnly(0)
        Answer("Yes")
        Run("btnRemoveItemFromList_Click", Nothing, EventArgs.Empty)
        Answer("OK")
        Tick(0)
        Assert.False(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Assert.True(OBJfrmMain.txtTimeBetweenSwitchs.Enabled)
        Assert.Equal("", OBJfrmMain.panNextSwitch.Text)
    End Sub

    <Fact>
    Public Sub RandomOrderWithRepeatUsesEveryRowThenStartsAgain()
        NewList("a.jpg", "b.jpg", "c.jpg")
        Start(True, True)
        ' Each of the three ticks marks one more row used, so no row is picked twice. The fourth
        ' finds every row used and, with repeat on, starts again, which leaves one used row and
        ' the timer still running.
        For iSwitch As Integer = 1 To 3
            Tick(0)
            Assert.Equal(iSwitch, UsedCount())
        Next
        Tick(0)
        Assert.Equal(1, UsedCount())
        Assert.True(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Run("StopAutoSwitch")
    End Sub

    <Fact>
    Public Sub SwitchesOnceAtTheHourOfDay()
        NewList("a.jpg", "b.jpg")
        Start(False, True)
        OBJfrmMain.rdbtnSwitchByTimer.Checked = False
        OBJfrmMain.rdbtnSwitchByHour.Checked = True
        ' Waits until less than half of the current second has passed, so that setting the picker
        ' to Now and both ticks fall within the same second.
        WaitFor(Function() Now.Millisecond < 500)
        OBJfrmMain.datepickerByHour.Value = Now
        ' Both ticks see the chosen hour reached, yet only one row ends up used, so that hour
        ' switches once.
        Tick(0)
        Tick(0)
        Assert.Equal(1, UsedCount())
        ' The expected 10:29:45 is the span from 21:30:15 to 08:00:00 on the next day, that is
        ' 24:00:00 less 13:30:15, so an hour already past counts toward the next day.
        Assert.Equal("10:29:45", Run("UpdateTimeLeftByHour", #8:00:00 AM#, #9:30:15 PM#))
        Run("StopAutoSwitch")
    End Sub

    <Fact>
    Public Sub HourClickOnTheButtonMonoHasCheckedSwitchesTheMode()
        Run("StopAutoSwitch")
        OBJfrmMain.rdbtnSwitchByTimer.Checked = True
        ' Both options are checked before the hour handler runs; it must then uncheck the timer
        ' option and disable the interval box.
        OBJfrmMain.rdbtnSwitchByHour.Checked = True
        Run("rdbtnSwitchByHour_Click", OBJfrmMain.rdbtnSwitchByHour, EventArgs.Empty)
        Assert.False(OBJfrmMain.rdbtnSwitchByTimer.Checked Or OBJfrmMain.txtTimeBetweenSwitchs.Enabled)

        OBJfrmMain.rdbtnSwitchByTimer.Checked = True
        ' The reverse case: the timer handler must clear the hour option, disable the hour picker
        ' and enable the interval box again.
        Run("rdbtnSwitchByTimer_Click", OBJfrmMain.rdbtnSwitchByTimer, EventArgs.Empty)
        Assert.False(OBJfrmMain.rdbtnSwitchByHour.Checked Or OBJfrmMain.datepickerByHour.Enabled)
        Assert.True(OBJfrmMain.txtTimeBetweenSwitchs.Enabled)
    End Sub

    <Fact>
    Public Sub TrayItemStartsAndStopsAutoSwitch()
        NewList("a.jpg")
        OBJfrmMain.rdbtnSwitchByTimer.Checked = True
        ' The tray item toggles. The first click pushes the toolbar button, starts the timer and
        ' changes the item's text to Stop; the second click stops the timer and restores Start.
        OBJfrmMain.conmnuitmAutoswitch.PerformClick()
        Assert.True(OBJfrmMain.tlbbtnAutoswitch.Pushed)
        Assert.True(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Assert.Equal("Stop Auto Switch", OBJfrmMain.conmnuitmAutoswitch.Text)
        OBJfrmMain.conmnuitmAutoswitch.PerformClick()
        Assert.False(OBJfrmMain.tmrSwitchWallpaper.Enabled)
        Assert.Equal("Start Auto Switch", OBJfrmMain.conmnuitmAutoswitch.Text)
    End Sub
End Class
