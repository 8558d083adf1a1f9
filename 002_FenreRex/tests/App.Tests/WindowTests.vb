' The main window as the user sees it: its designed size with the panels whole, picture buttons of
' their designed size, and the About panel's help page.
Public Class WindowTests

    ' The forms' font has to resolve to a metric-compatible font (build/windows-fonts.conf), or
    ' the window is stretched and the Save button falls outside the Add panel.
    <Fact>
    Public Sub MainWindow_KeepsItsDesignedSize_AndItsPictureButtonsTheirs()
        Using data As New PlayerData, player As New PlayerForm
            Dim f As Form1 = player.Form
            Assert.Equal(940, f.Width)
            player.Run("PB_AddButton_Click")
            Assert.True(f.Panel_AddLyric.ClientRectangle.Contains(f.PB_AddRecordButton.Bounds))
            Assert.Equal(New Drawing.Size(61, 58), f.PB_AddRecordButton.Size)
            player.Run("PB_ExitButton_MouseEnter")
            player.Run("PB_ExitButton_MouseLeave")
            Assert.Equal(New Drawing.Size(42, 36), f.PB_ExitButton.Size)
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsTheHelpPagesText()
        Using data As New PlayerData, player As New PlayerForm
            player.Run("PB_AboutButton_Click")
            Assert.True(player.Form.WebBrowser1.Visible)
            Assert.Contains("Jukebox: plays the music library (Sounds\Music) or an audio CD.", player.Form.WebBrowser1.Text)
            Assert.DoesNotContain("<", player.Form.WebBrowser1.Text)
        End Using
    End Sub
End Class
