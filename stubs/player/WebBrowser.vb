' Stand-in for System.Windows.Forms.WebBrowser, which has no browser engine under Mono here.
' Declared in the Player's own source, it takes the place of the framework's type. Navigate reads
' the local page it is sent to and shows its text (tags dropped, one line per block), read-only,
' with the members the Player uses; links, pictures and scripts are not shown.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Windows.Forms

    Public Class WebBrowser
        Inherits TextBox

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Public Sub Navigate(ByVal urlString As String)
            Dim page As String = File.ReadAllText(urlString.Replace("\"c, Path.DirectorySeparatorChar))
            page = Regex.Replace(page, "<(head|script|style)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            page = Regex.Replace(page, "\s+", " ")
            page = Regex.Replace(page, "<(br|/p|/h\d|/li|/tr|/div)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            page = Regex.Replace(page, "<[^>]*>", "")
            Dim lines As String() = Net.WebUtility.HtmlDecode(page).Split(New String() {vbCrLf}, StringSplitOptions.None)
            Text = String.Join(vbCrLf, Array.ConvertAll(lines, Function(l) l.Trim())).Trim()
        End Sub
    End Class

End Namespace
