' Stand-in for the AxWebBrowser ActiveX control (AxSHDocVw) of the Help window, which Mono
' lacks. No HTML renderer is rebuilt: Navigate shows the text of the page, without its tags.
Namespace AxSHDocVw
    Public Class AxWebBrowser
        Inherits System.Windows.Forms.TextBox

        Public Sub New()
            Me.Multiline = True
            Me.ReadOnly = True
            Me.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        End Sub

        Public Sub Navigate(ByVal URL As String)
            Dim sPage As String = System.IO.File.ReadAllText(URL)
            sPage = System.Text.RegularExpressions.Regex.Replace(sPage, "<(head|script|style)[^>]*>.*?</\1>", "", System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            sPage = System.Text.RegularExpressions.Regex.Replace(sPage, "<[^>]*>", "")
            Me.Text = System.Net.WebUtility.HtmlDecode(sPage).Replace(vbLf, vbCrLf)
            Me.Select(0, 0)
        End Sub
    End Class
End Namespace
