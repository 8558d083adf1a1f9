Imports System.Diagnostics
Imports System.Runtime.Serialization

Public Class LibraryCopierTests

    ''' <summary>
    ''' Each call makes a new folder under the temp path, named with a GUID in "N" form (32 hex
    ''' digits, no dashes), so runs never share files; the caller deletes it.
    ''' </summary>
    Private Shared Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "zl-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' The constructor runs the whole copy and ends the process, so the copy rule is reached on an
    ' instance that was never constructed.
    <Fact>
    Public Sub CopyDirectory_CopiesTopLevelFilesKeepsExistingAndSkipsSubfolders()
        ' Source, target and the second library all sit under this one root, so the single
        ' recursive delete in Finally removes everything the test made.
        Dim root As String = NewTempFolder()
        Try
            Dim source As String = Path.Combine(root, "Beach")
            Directory.CreateDirectory(Path.Combine(source, "sub"))
            File.WriteAllText(Path.Combine(source, "a.jpg"), "new a")
            File.WriteAllText(Path.Combine(source, "b.jpg"), "new b")
            File.WriteAllText(Path.Combine(source, "sub", "deep.jpg"), "deep")
            ' The target already holds an a.jpg whose text differs from the source's, so the
            ' asserts can tell a kept file from an overwritten one.
            Dim target As String = Path.Combine(root, "library", "SlideShowPhotos", "Beach")
            Directory.CreateDirectory(target)
            File.WriteAllText(Path.Combine(target, "a.jpg"), "old a")

            ' No constructor or field initializer runs, so every field of copier holds its default
            ' value; the calls below work only while CopyDirectory needs nothing beyond its
            ' arguments.
            Dim copier = CType(FormatterServices.GetUninitializedObject(GetType(ZENTEVELLibrary.Form1)), ZENTEVELLibrary.Form1)
            ' Here the target ends in a separator and at the second call it doesn't, so both path
            ' forms go through the copy.
            copier.CopyDirectory(source, target & Path.DirectorySeparatorChar)

            Assert.Equal("old a", File.ReadAllText(Path.Combine(target, "a.jpg")))
            Assert.Equal("new b", File.ReadAllText(Path.Combine(target, "b.jpg")))
            Assert.False(Directory.Exists(Path.Combine(target, "sub")))

            Dim fresh As String = Path.Combine(root, "library2", "Hills")
            ' Neither library2 nor Hills exists yet, so the copy must create the whole path; the
            ' two expected files are a.jpg and b.jpg, with sub/deep.jpg left out.
            copier.CopyDirectory(source, fresh)
            Assert.Equal(2, Directory.GetFiles(fresh).Length)
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    ' The copy job from the program's start: a stand-in CD folder goes in, the library folder gets
    ' each category's photos. The program ends after its "installed" message, answered with Enter.
    ' With the CD put in only when the program asks for it, Yes (Enter) copies it then.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Start_CopiesTheCdPhotosIntoTheLibraryFolder(ByVal cdPutInWhenAsked As Boolean)
        Dim cd As String = NewTempFolder()
        Dim work As String = NewTempFolder()
        ' The 8-character GUID suffix keeps the category unique, so files from an earlier run in
        ' the library folder can't satisfy the asserts.
        Dim category As String = "Beach" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim library As String = "/Program files/Example Vendor/ZENTEVEL/Images/SlideShowPhotos/" & category
        Try
            ' In the False case the CD content exists before the process starts; in the True case
            ' it is written only once the Yes button appears.
            If Not cdPutInWhenAsked Then PutInCd(cd, category)

            ' The exe path is quoted so a folder name with spaces stays one argument to mono.
            Dim info As New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder(), "ZENTEVELLibrary.exe") & """")
            info.UseShellExecute = False
            info.WorkingDirectory = work
            info.EnvironmentVariables("WINAPI_CDROM") = cd
            ' MONO_IOMAP=all lets mono match path names case-insensitively and with either
            ' separator, so the program's Windows-style path can reach the library folder checked
            ' here.
            info.EnvironmentVariables("MONO_IOMAP") = "all"
            Using p As Process = Process.Start(info)
                ' The loop polls once a second for at most 60 seconds.
                Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
                Do Until p.HasExited OrElse DateTime.Now > deadline
                    Threading.Thread.Sleep(1000)
                    ' Once a visible window named exactly "Yes" shows, the CD is written and the
                    ' flag cleared so this branch runs once, then Enter answers Yes.
                    If cdPutInWhenAsked AndAlso XdotoolFinds("^Yes$") Then
                        PutInCd(cd, category)
                        cdPutInWhenAsked = False
                        PressEnter()
                    End If
                    ' Once both files are there, Enter is pressed on every poll until the
                    ' "installed" message is dismissed and the process ends.
                    If Directory.Exists(library) AndAlso Directory.GetFiles(library).Length = 2 Then PressEnter()
                Loop
                ' A process still running at the deadline is killed rather than left behind.
                If Not p.HasExited Then p.Kill()
                Assert.True(p.HasExited)
            End Using
            ' Names are sorted so the order the directory lists them in doesn't matter.
            Assert.Equal(New String() {"one.jpg", "two.jpg"}, Directory.GetFiles(library).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
            Assert.Equal("2", File.ReadAllText(Path.Combine(library, "two.jpg")))
        Finally
            If Directory.Exists(library) Then Directory.Delete(library, True)
            Directory.Delete(cd, True)
            Directory.Delete(work, True)
        End Try
    End Sub

    ' The program's own build output, with its config and native stand-in beside it.
    Private Shared Function ProgramFolder() As String
        ' For a test assembly in X/tests/bin/Debug/net48, configuration is "Debug"; four levels up
        ' gives X, so the result is X/src/bin/Debug/net48.
        Dim here As String = Path.GetDirectoryName(GetType(LibraryCopierTests).Assembly.Location)
        Dim configuration As String = Path.GetFileName(Path.GetDirectoryName(here))
        Return Path.GetFullPath(Path.Combine(here, "..", "..", "..", "..", "src", "bin", configuration, "net48"))
    End Function

    Private Shared Sub PutInCd(ByVal cd As String, ByVal category As String)
        ' The folder layout is cd/SlideShowPhotos/<category>, with one.jpg holding "1" and two.jpg
        ' holding "2".
        Directory.CreateDirectory(Path.Combine(cd, "SlideShowPhotos", category))
        File.WriteAllText(Path.Combine(cd, "SlideShowPhotos", category, "one.jpg"), "1")
        File.WriteAllText(Path.Combine(cd, "SlideShowPhotos", category, "two.jpg"), "2")
    End Sub

    ' True when a shown window (a message box's button, too) has a name that matches the pattern.
    Private Shared Function XdotoolFinds(ByVal pattern As String) As Boolean
        ' The pattern goes in unquoted, so it must hold no spaces; xdotool prints one window id
        ' per line, and empty output after Trim means no match.
        Using search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name " & pattern) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to the end before WaitForExit, so a full output pipe can't block the
            ' child.
            Dim found As String = search.StandardOutput.ReadToEnd()
            search.WaitForExit()
            Return found.Trim().Length > 0
        End Using
    End Function

    Private Shared Sub PressEnter()
        ' Return goes to whichever window has the focus.
        Using key As Process = Process.Start(New ProcessStartInfo("xdotool", "key Return") With {.UseShellExecute = False})
            key.WaitForExit()
        End Using
    End Sub
End Class
