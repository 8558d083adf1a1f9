' The slide show and music transfers, the jukebox, the CD, the voice recorder and the watcher,
' through Form1's own handlers. The test folder is the Player's folder (Application.StartupPath).
Public Class MediaTests

    Private Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(MediaTests).Assembly.Location)

    Private Shared Sub WriteWav(ByVal file As String, ByVal milliseconds As Integer)
        Dim rate As Integer = 8000
        Dim data As Integer = rate * milliseconds \ 1000
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + data) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(rate) : w.Write(rate) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write("data".ToCharArray()) : w.Write(data) : w.Write(Enumerable.Repeat(CByte(128), data).ToArray())
        End Using
    End Sub

    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "zm-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' The jukebox panel shown, library source, normal play mode; its messages are answered.
    Private Shared Function OpenJukebox() As PlayerForm
        SetPlayingFrom = False
        JB_PlayMode = 0
        Dim player As New PlayerForm
        player.Answer(DialogResult.OK)
        player.Form.Panel_JukeBox.Visible = True
        Return player
    End Function

    <Fact>
    Public Sub Transfers_CopyPhotosIntoANewCategory_AndSoundsIntoTheMusicLibrary()
        Dim source As String = NewFolder()
        Dim category As String = "Trip" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim music As String = Path.Combine(Here, "Sounds", "Music")
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            For Each name As String In New String() {"a.jpg", "b.jpg"}
                Using picture As New Drawing.Bitmap(4, 4)
                    picture.Save(Path.Combine(source, name), Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            Next
            WriteWav(Path.Combine(source, "tune.wav"), 100)
            Using data As New PlayerData, player As New PlayerForm
                Dim f As Form1 = player.Form
                player.Run("Button1_Click")
                f.TBX_Directory.Text = source
                f.LB_Files.Items.AddRange(New Object() {"a.jpg", "b.jpg"})
                player.Run("BT_SelectAll_Click")
                f.TBX_CreateCategory.Text = category
                player.Answer(DialogResult.Yes)
                player.Run("BT_Transfer_Click")
                Assert.Equal(2, player.Answered)
                Assert.Equal(New String() {"a.jpg", "b.jpg"}, Directory.GetFiles(Path.Combine(Here, "images", "SlideShowPhotos", category)).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray())
                ' Again, with overwrite unchecked: the files there are kept. Then renamed, on a
                ' culture whose short date starts with the year ("2026/12/17"): ddMMyy in the name.
                player.Run("BT_Transfer_Click")
                Assert.True(f.BT_Transfer.Enabled)
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
                f.CB_AutoRename.Checked = True
                player.Run("BT_Transfer_Click")
                Assert.Equal(2, Directory.GetFiles(Path.Combine(Here, "images", "SlideShowPhotos", category), "img_?_" & Today.ToString("ddMMyy") & "*.jpg").Length)

                player.Run("Button2_Click1")
                f.TBX_SoundDirectory.Text = source
                f.LB_Sounds.Items.Add("tune.wav")
                player.Run("BT_SoundsSelectAll_Click")
                player.Run("BT_SoundTransfer_Click")
                Assert.True(IO.File.Exists(Path.Combine(music, "tune.wav")))
                Assert.True(f.BT_SoundTransfer.Enabled)
                player.Run("BT_SoundTransfer_Click")
                f.CB_SoundRenameFiles.Checked = True
                player.Run("BT_SoundTransfer_Click")
                Assert.Single(Directory.GetFiles(music, "Snd_0_" & Today.ToString("ddMMyy") & "*.wav"))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            For Each renamed As String In Directory.GetFiles(music, "Snd_*") : IO.File.Delete(renamed) : Next
            Directory.Delete(source, True)
            If Directory.Exists(Path.Combine(Here, "images", "SlideShowPhotos", category)) Then Directory.Delete(Path.Combine(Here, "images", "SlideShowPhotos", category), True)
            If IO.File.Exists(Path.Combine(music, "tune.wav")) Then IO.File.Delete(Path.Combine(music, "tune.wav"))
        End Try
    End Sub

    ' A library of one track is listed, and with a CD in the drive the switch to it is offered. A
    ' checked row that the jukebox can't play (a text file) is passed over, and an upper-case
    ' ".WAV" is played.
    <Fact>
    Public Sub Jukebox_ListsALibraryOfOneTrack_AndPassesOverACheckedRowItCannotPlay()
        Dim music As String = Path.Combine(Here, "Sounds", "Music"), cd As String = NewFolder()
        Dim notes As String = Path.Combine(music, "01 notes.txt"), second As String = Path.Combine(music, "02 Second.WAV")
        Dim previous As String = Environment.CurrentDirectory
        Try
            WriteWav(second, 300)
            WriteWav(Path.Combine(cd, "Track01.wav"), 300)
            Environment.CurrentDirectory = cd
            Environment.SetEnvironmentVariable("WINAPI_CDROM", cd)
            Using data As New PlayerData, player As PlayerForm = OpenJukebox()
                Assert.Equal(1, player.Form.ListView2.Items.Count)
                Assert.True(player.Form.PB_JBCDLib.Enabled)
            End Using
            Environment.SetEnvironmentVariable("WINAPI_CDROM", Nothing)
            Environment.CurrentDirectory = previous
            IO.File.WriteAllText(notes, "not a sound")
            Using data As New PlayerData, player As PlayerForm = OpenJukebox()
                player.Form.ListView2.Items(0).Checked = True
                player.Run("PB_JBPlay_Click")
                Assert.Equal("02 Second.WAV", TrackName)
                Assert.True(SndPlaying)
                player.Run("PB_JBStop_Click")
            End Using
        Finally
            Environment.SetEnvironmentVariable("WINAPI_CDROM", Nothing)
            Environment.CurrentDirectory = previous
            Directory.Delete(cd, True)
            IO.File.Delete(notes)
            IO.File.Delete(second)
        End Try
    End Sub

    ' The jukebox (OpenJukebox) with two tracks in the music library, "01 first.wav" and
    ' "02 second.wav", of the given lengths; they are removed afterwards.
    Private Shared Sub WithTwoTracks(ByVal firstMs As Integer, ByVal secondMs As Integer, ByVal test As Action(Of PlayerForm))
        Dim music As String = Path.Combine(Here, "Sounds", "Music")
        Dim first As String = Path.Combine(music, "01 first.wav"), second As String = Path.Combine(music, "02 second.wav")
        Try
            WriteWav(first, firstMs)
            WriteWav(second, secondMs)
            Using data As New PlayerData, player As PlayerForm = OpenJukebox()
                test(player)
            End Using
        Finally
            IO.File.Delete(first)
            IO.File.Delete(second)
        End Try
    End Sub

    ' Sequential play: the end of a track starts the next; after the last the jukebox stops and
    ' the played marks are reset. Clicking the played column offers the reset.
    <Fact>
    Public Sub Jukebox_PlaysTheLibraryInOrder_AndResetsThePlayedColumn()
        WithTwoTracks(300, 300, Sub(player)
                                    Dim f As Form1 = player.Form
                                    player.Wait(100)
                                    Assert.Equal(2, f.ListView2.Items.Count)
                                    player.Run("PB_JBPlay_Click")
                                    Assert.Equal("01 first.wav", TrackName)
                                    player.Wait(700)
                                    Assert.Equal("02 second.wav", TrackName)
                                    player.Wait(700)
                                    Assert.True(JB_Stopped)
                                    ' Play after the end starts the list over.
                                    Assert.True(f.PB_JBPlay.Enabled)
                                    player.Run("PB_JBPlay_Click")
                                    Assert.Equal("01 first.wav", TrackName)
                                    player.Run("PB_JBStop_Click")

                                    f.ListView2.Items(0).SubItems(2).Text = "yes"
                                    player.Answer(DialogResult.Yes)
                                    GetType(Form1).GetMethod("ListView2_ColumnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.ListView2, New ColumnClickEventArgs(2)})
                                    Assert.Equal("no", f.ListView2.Items(0).SubItems(2).Text)
                                End Sub)
    End Sub

    ' Next and Previous step from the playing track: after the first track has ended by itself,
    ' Next from the last wraps to the first, Previous stops there, Next goes on to the second.
    <Fact>
    Public Sub Jukebox_NextAndPrevious_StepFromThePlayingTrack()
        WithTwoTracks(400, 100000, Sub(player)
                                       player.Run("PB_JBPlay_Click")
                                       player.Wait(900)
                                       Assert.Equal("02 second.wav", TrackName)
                                       For Each stepTo As String() In {New String() {"PB_JBNext_Click", "01 first.wav"}, New String() {"PB_JBPrevious_Click", "01 first.wav"}, New String() {"PB_JBNext_Click", "02 second.wav"}}
                                           player.Run(stepTo(0))
                                           Assert.Equal(stepTo(1), TrackName)
                                       Next
                                       player.Run("PB_JBStop_Click")
                                   End Sub)
    End Sub

    ' A CD track's end is timed from its length, and the track that ended is marked played.
    <Fact>
    Public Sub CdTrack_ArmsTheEndTimer_AndMarksThePlayedTrack()
        Dim cd As String = NewFolder()
        Dim previous As String = Environment.CurrentDirectory
        Try
            WriteWav(Path.Combine(cd, "Track01.wav"), 2000)
            WriteWav(Path.Combine(cd, "Track02.wav"), 3000)
            Environment.CurrentDirectory = cd
            Environment.SetEnvironmentVariable("WINAPI_CDROM", cd)
            Using data As New PlayerData, player As PlayerForm = OpenJukebox()
                Dim f As Form1 = player.Form
                player.Run("PB_JBCDLib_Click")
                Assert.True(SetPlayingFrom)
                Assert.Equal(2, f.ListView2.Items.Count)
                player.Run("PB_JBPlay_Click")
                Assert.True(f.Timer_CDS.Enabled)
                Assert.InRange(f.Timer_CDS.Interval, 1900, 2100)
                f.Timer_CDS.Stop()
                player.Run("Timer_CDS_Tick")
                Assert.Equal("yes", f.ListView2.Items(0).SubItems(2).Text)
                ' Previous and Next name the disc's new track and time its own end.
                player.Run("PB_JBPrevious_Click")
                Assert.Equal("1:Track01.wav", TrackName)
                Assert.InRange(f.Timer_CDS.Interval, 1900, 2100)
                player.Run("PB_JBNext_Click")
                Assert.Equal("2:Track02.wav", TrackName)
                Assert.InRange(f.Timer_CDS.Interval, 2900, 3100)
                Assert.True(f.Timer_CDS.Enabled)
                ' Pause holds the track's end; Pause again times only the rest of the track.
                PauseAni = False
                player.Wait(1200)
                player.Run("PB_JBPause_Click")
                Assert.False(f.Timer_CDS.Enabled)
                player.Run("PB_JBPause_Click")
                Assert.True(f.Timer_CDS.Enabled)
                Assert.InRange(f.Timer_CDS.Interval, 1, 2500)
            End Using
        Finally
            Environment.SetEnvironmentVariable("WINAPI_CDROM", Nothing)
            Environment.CurrentDirectory = previous
            Directory.Delete(cd, True)
        End Try
    End Sub

    ' The CD's files added to the library under an album name, renamed: each copy keeps its own
    ' extension.
    <Fact>
    Public Sub AddLibrary_CopiesTheCdFilesRenamed_WithTheirOwnExtensions()
        Dim cd As String = NewFolder()
        Dim music As String = Path.Combine(Here, "Sounds", "Music")
        Dim previous As String = Environment.CurrentDirectory
        Dim answer As New Timer With {.Interval = 50}
        Try
            WriteWav(Path.Combine(cd, "a.wav"), 100)
            IO.File.WriteAllText(Path.Combine(cd, "b.mp3"), "")
            Environment.CurrentDirectory = cd
            Environment.SetEnvironmentVariable("WINAPI_CDROM", cd)
            Using data As New PlayerData, player As New PlayerForm
                ' The question is answered Yes, the album name "Trip" typed and OK pressed.
                AddHandler answer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray()
                                                Dim boxes As TextBox() = f.Controls.OfType(Of TextBox).ToArray()
                                                If boxes.Length > 0 Then boxes(0).Text = "Trip"
                                                f.DialogResult = If(boxes.Length > 0, DialogResult.OK, DialogResult.Yes)
                                            Next
                                        End Sub
                answer.Start()
                player.Form.CB_AutoRename.Checked = True
                player.Run("PB_AddLibrary_Click")
                Assert.Equal(New String() {".mp3", ".wav"}, Directory.GetFiles(music, "Trip_*").Select(Function(x) Path.GetExtension(x)).OrderBy(Function(x) x).ToArray())
            End Using
        Finally
            answer.Stop()
            Environment.SetEnvironmentVariable("WINAPI_CDROM", Nothing)
            Environment.CurrentDirectory = previous
            Directory.Delete(cd, True)
            For Each copied As String In Directory.GetFiles(music, "Trip_*") : IO.File.Delete(copied) : Next
        End Try
    End Sub

    <Fact>
    Public Sub VoiceRecorder_SavesAWavNamedAfterTheLyric()
        Dim saved As String = Path.Combine(Here, "Sounds", "My-Sounds", "Recorded Lyric.wav")
        Try
            Using data As New PlayerData, player As New PlayerForm
                Dim f As Form1 = player.Form
                f.TBX_LyricTitle.Text = "Recorded Lyric"
                player.Run("PB_RecordButton_Click")
                player.Wait(300)
                player.Run("PB_StopButton_Click")
                Assert.True(f.PB_APlayButton.Enabled)
            End Using
            Dim bytes As Byte() = IO.File.ReadAllBytes(saved)
            Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
            Assert.True(BitConverter.ToInt32(bytes, 40) > 0)
        Finally
            If IO.File.Exists(saved) Then IO.File.Delete(saved)
        End Try
    End Sub

    ' Pause, and Pause again: the same track goes on from where it was paused. The labels give
    ' the track's length and position in whole minutes and seconds.
    <Fact>
    Public Sub Jukebox_ResumesThePausedTrack_AndShowsItsTimes()
        WithTwoTracks(100000, 300, Sub(player)
                                       Dim f As Form1 = player.Form
                                       PauseAni = False
                                       player.Run("PB_JBPlay_Click")
                                       player.Wait(1200)
                                       player.Run("PB_JBPause_Click")
                                       player.Wait(1500)
                                       player.Run("Timer_CD_Tick")
                                       Assert.Equal("1:40", f.LB_TrackPosition.Text)
                                       Assert.Equal("0:1", f.LB_ElapsedTime.Text)
                                       player.Run("PB_JBPause_Click")
                                       player.Wait(300)
                                       player.Run("Timer_CD_Tick")
                                       Assert.Equal("01 first.wav", TrackName)
                                       Assert.Equal("0:1", f.LB_ElapsedTime.Text)
                                       player.Run("PB_JBStop_Click")
                                   End Sub)
    End Sub

    Private Shared Sub WaitForAlerts(ByVal player As PlayerForm, ByVal count As Integer)
        Dim until As DateTime = DateTime.Now.AddSeconds(5)
        Do While WatcherEventCounter < count AndAlso DateTime.Now < until
            player.Wait(100)
        Loop
        player.Wait(300)
    End Sub

    ' Checking "Watch my system" watches the chosen folder in the same run: a file of a chosen
    ' type raises alerts, one of another type none; stepping through them shows each stored
    ' alert once, and the click after the last closes the panel.
    <Fact>
    Public Sub Watcher_WatchesTheChosenFolder_AndStepsThroughEveryAlert()
        Dim watched As String = NewFolder()
        Try
            Using data As New PlayerData, player As New PlayerForm
                Dim f As Form1 = player.Form
                WatcherEventCounter = 0
                f.BT_OSPath.Text = watched
                f.CB_FT_All.Checked = False
                For Each box As CheckBox In New CheckBox() {f.CB_FT_exe, f.CB_FT_vba, f.CB_FT_dll, f.CB_FT_ocx, f.CB_FT_com}
                    box.Checked = False
                Next
                f.CB_FT_txt.Checked = True
                f.CB_Watcher.Checked = True
                player.Run("CB_Watcher_Click")
                IO.File.WriteAllText(Path.Combine(watched, "skip.exe"), "x")
                IO.File.WriteAllText(Path.Combine(watched, "note.txt"), "x")
                IO.File.Delete(Path.Combine(watched, "note.txt"))
                WaitForAlerts(player, 2)
                Dim count As Integer = WatcherEventCounter
                Assert.All(WatcherBag.Skip(1).Take(count), Sub(a) Assert.Contains("note.txt", a))
                Dim changes As New List(Of String)
                For i As Integer = 1 To count
                    player.Run("Button2_Click")
                    Assert.Equal(CStr(i), f.LB_AlertCount.Text)
                    changes.Add(f.LB_AlertChange.Text)
                Next
                Assert.Contains("Created", changes)
                Assert.Contains("Deleted", changes)
                Assert.Equal("Alerts 0", f.BT_Alerts.Text)
                player.Run("Button2_Click")
                Assert.False(f.Panel_IO.Visible)
                Assert.Equal(0, WatcherEventCounter)
            End Using
        Finally
            Directory.Delete(watched, True)
        End Try
    End Sub

    ' With the box saved as checked, the next start watches the default folder, C:\Windows, which
    ' stands beside the Player. Alerts held back (as while the jukebox has the screen) show when
    ' the watcher icon is clicked.
    <Fact>
    Public Sub Watcher_SavedAsChecked_WatchesTheDefaultFolder_AndTheIconShowsTheAlerts()
        Dim previous As String = Environment.CurrentDirectory
        Dim created As String = Path.Combine(Here, "C:", "Windows", "started.txt")
        Try
            Environment.CurrentDirectory = Here
            Using data As New PlayerData
                data.Execute("UPDATE Setup SET WatcherEnabled = 1")
                WatcherEventCounter = 0
                MediaDisplayMode = True
                Using player As New PlayerForm
                    Assert.True(player.Form.PB_Wacther.Visible)
                    IO.File.WriteAllText(created, "x")
                    WaitForAlerts(player, 1)
                    Assert.Contains("started.txt", WatcherBag(1))
                    Assert.False(player.Form.Panel_Alert.Visible)
                    player.Run("PB_Wacther_Click")
                    Assert.True(player.Form.Panel_Alert.Visible)
                End Using
            End Using
        Finally
            MediaDisplayMode = False
            Environment.CurrentDirectory = previous
            If IO.File.Exists(created) Then IO.File.Delete(created)
        End Try
    End Sub
End Class
