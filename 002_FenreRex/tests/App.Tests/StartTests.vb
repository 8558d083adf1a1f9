Public Class StartTests

    ' The splash's folder check is relative to the current folder, and only the last folder of its
    ' list (Images\Buttons\JukeBox) decides.
    <Fact>
    Public Sub CheckDirectories_FindsTheFoldersInTheCurrentFolder_AndCheckMemReadsThisMachine()
        Dim root As String = Path.Combine(Path.GetTempPath(), "zd-" & Guid.NewGuid().ToString("N"))
        Dim previous As String = Environment.CurrentDirectory
        Try
            Directory.CreateDirectory(Path.Combine(root, "Images", "Buttons"))
            Environment.CurrentDirectory = root
            Assert.False(Module1.CheckDirectories())
            Directory.CreateDirectory(Path.Combine(root, "Images", "Buttons", "JukeBox"))
            Assert.True(Module1.CheckDirectories())
        Finally
            Environment.CurrentDirectory = previous
            Directory.Delete(root, True)
        End Try
        Assert.True(Module1.CheckMem(32 * 1024 * 1024))
        Assert.False(Module1.CheckMem(Long.MaxValue))
        ' The free memory is read, not the total: the machine's whole memory is never all free.
        Dim totalKb As Long = CLng(IO.File.ReadLines("/proc/meminfo").First().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(1))
        Assert.False(Module1.CheckMem(totalKb * 1024))
    End Sub

    ' The trial check in the splash's constructor: a first start ('none') records today's date and
    ' counts no days; an activated copy ('free') is not counted; a start 5 days into the trial
    ' shows 25 days left (same month). The check runs only while no code has been read yet.
    <Fact>
    Public Sub Checkexpiration_RecordsTheFirstStartAndCountsTheTrial()
        Using data As New PlayerData
            ActivationCode = ""
            Using splash As New Form2
                Assert.Equal(CStr(Today), CStr(data.Scalar("SELECT DateInstalled FROM Setup")))
                Assert.False(splash.LB_Day.Text.StartsWith("Remaning"))
            End Using

            If Today.Day > 5 Then
                data.Execute("UPDATE Setup SET DateInstalled = '" & CStr(Today.AddDays(-5)) & "'")
                ActivationCode = ""
                Using splash As New Form2
                    Assert.Equal("Remaning days for trial 25", splash.LB_Day.Text)
                End Using
            End If

            data.Execute("UPDATE Setup SET DateInstalled = 'free'")
            ActivationCode = ""
            Using splash As New Form2
                Assert.Equal("Activated!...", splash.LB_Day.Text)
            End Using
        End Using
    End Sub
End Class
