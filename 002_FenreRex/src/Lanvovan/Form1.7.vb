' Runs the jukebox, lyrics and photo slideshow panels of the form. Hover handlers swap button
' images and play short sounds, and a drag on the volume picture steps MasterVolume. JukeBoxEngine
' picks the next ListView2 row by play mode and checked rows, then plays it through SoundPlayer or
' the audio CD object. Timer_CD refreshes the time labels, and Timer_CDS fires when the CD track's
' length has run out, marks the row played and calls JukeBoxEngine again, so CD tracks chain on
' their own. LoadSetupParams copies the setup table into controls and timer intervals and lists
' the photo folders that DisplayPhoto walks, while Timer_Lyrics steps through Lyrics rows by
' RecNum. Form-level state such as JB_PlayingIndex, SelectedTrackCount, SetPlayingFrom, PhotoCnt
' and CategoryIndex carries progress from one call to the next.
Imports csAudioCDLibraryPro.JBforDotNet
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hovering swaps the track panel picture: the _off image while the pointer is over it, and the
    ''' _on image again once it leaves.
    ''' </summary>
    Private Sub PB_TrackPanel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_TrackPanel.MouseEnter
        PB_TrackPanel.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\tracks_panel_off.jpg"))
    End Sub
    Private Sub PB_TrackPanel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_TrackPanel.MouseLeave
        PB_TrackPanel.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\tracks_panel_on.jpg"))
    End Sub
    ''' <summary>
    ''' A header click either resets the played column or re-sorts the rows by the clicked column
    ''' through ListViewItemComparer.
    ''' </summary>
    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        Dim IndxX As Integer
        Dim ans As DialogResult

        IndxX = 0

        ' Clicking the header of column 2 (played) offers a reset instead of sorting. Only "Yes" returns
        ' early; "No" falls through and sorts by that column.
        If e.Column = 2 Then
            ans = MsgBox("Do you want to reset played songs?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If ans = DialogResult.Yes Then
                ' Only the text of subitem 2 changes here; the red or slate colour that Timer_CDS
                ' and JukeBoxEngine gave the cell stays as it was.
                For IndxX = 0 To ListView2.Items.Count - 1
                    ListView2.Items(IndxX).SubItems(2).Text = "no"
                Next

                PlaySound(PathSound + "App\tape.wav", 1)
                Exit Sub
            End If
        End If
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object. Setting this property immediately sorts the
        ' ListView using the ListViewItemComparer object.
        Me.ListView2.ListViewItemSorter = New ListViewItemComparer(e.Column)

    End Sub


    ''' <summary>
    ''' Refreshes the track number, length and elapsed labels on every tick while a track plays;
    ''' JukeBoxEngine starts it, and Timer_CDS_Tick stops it.
    ''' </summary>
    Private Sub Timer_CD_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_CD.Tick

        Dim RemTime As Single
        Dim RemLength As Single
        Dim X As Single
        Dim Y As Single

        ' SoundPlayer.Length and Position are divided by 1000 and then split into whole minutes
        ' and leftover seconds; for example, a length of 225000 gives 3 minutes and 225 - 180 = 45
        ' seconds, shown as "3:45".
        RemTime = Int(SoundPlayer.Length / 1000 / 60)
        RemLength = Int(SoundPlayer.Length / 1000) - (60 * RemTime)
        Y = Int(SoundPlayer.Position / 1000 / 60)
        X = Int(SoundPlayer.Position / 1000) - (60 * Y)
        LB_PlayingSongTitle.Text = TrackName
        ' With SetPlayingFrom True, the labels come from the CD object's track number and MSF
        ' strings, and the SoundPlayer minutes and seconds computed above go unused.
        If SetPlayingFrom = True Then
            LB_TrackNumber.Text = CStr(audioCD.tracksGetTheCurrentTrackNumber) + " : " + CStr(audioCD.tracksGetTheTotalNumberOfTracks)
            LB_TrackPosition.Text = audioCD.tracksCurrentTrackLengthInMSF.ToString
            LB_ElapsedTime.Text = audioCD.tracksCurrentTrackPositionInMSF.ToString
        Else
            ' In file mode the track label shows JB_PlayingIndex, which JukeBoxEngine keeps as a
            ' 1-based row position.
            LB_TrackNumber.Text = JB_PlayingIndex.ToString
            LB_TrackPosition.Text = CInt(RemTime).ToString + ":" + CInt(RemLength).ToString
            LB_ElapsedTime.Text = CInt(Y).ToString + ":" + CInt(X).ToString
        End If

    End Sub
    ''' <summary>
    ''' While the left button is held, each move event steps MasterVolume by exactly one in the
    ''' direction of horizontal travel, however far the pointer moved; GetCursorX holds the X of the
    ''' previous event, so a move from 40 to 43 adds only 1.
    ''' </summary>
    Private Sub PB_JBVolume_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_JBVolume.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If GetCursorX < e.X Then
                PB_JBVolume.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\volume_up_ani.gif"))
                MasterVolume += 1
                ' Volume is clamped to 0..100; hitting either end shows volume_out and plays a
                ' thud.
                If MasterVolume > 100 Then
                    MasterVolume = 100
                    PB_JBVolume.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\volume_out.jpg"))
                    PlaySound(PathSound + "app\thud1.wav", 1)
                End If
            ElseIf GetCursorX > e.X Then
                MasterVolume -= 1
                If MasterVolume < 0 Then
                    MasterVolume = 0
                    PB_JBVolume.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\volume_out.jpg"))
                    PlaySound(PathSound + "app\thud1.wav", 1)
                End If
                ' This image is set after the lower clamp, so at 0 the down animation is the
                ' picture left showing.
                PB_JBVolume.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\volume_down_ani.gif"))
            End If
            ' Storing the current X makes the next comparison relative to this event rather than
            ' to the MouseDown point.
            GetCursorX = e.X
            PlaySound(PathSound + "app\tick4.wav", 1)
            LB_MasterVolume.Text = MasterVolume.ToString
            Mvol.SetVolume(MasterVolume)
            If SetPlayingFrom = True Then
                Mvol.SetVolume(CInt(MasterVolume))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Seeds GetCursorX before the first MouseMove, so the first drag step compares against the
    ''' press position.
    ''' </summary>
    Private Sub PB_JBVolume_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_JBVolume.MouseDown
        GetCursorX = e.X
        GetCursorY = e.Y
        LB_MasterVolume.Visible = True
        LB_MasterVolume.Text = MasterVolume.ToString

    End Sub
    Private Sub PB_JBVolume_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_JBVolume.MouseLeave
        PB_JBVolume.Image = Image.FromFile(ImageFile(PathImages + "buttons\jukebox\volume_out.jpg"))
        LB_MasterVolume.Visible = False
    End Sub
    Private Sub PB_JBVolume_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_JBVolume.MouseEnter
        LB_MasterVolume.Visible = True
    End Sub

    ''' <summary>
    ''' Polls for a disc: each tick without one calls checkCDPlayerStatus, and the timer stops
    ''' itself once a disc is found in the drive.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        If audioCD.chkIsCDDiskInDrive = False Then
            checkCDPlayerStatus()
        Else
            Timer3.Enabled = False
            Timer3.Stop()

        End If


    End Sub

    ''' <summary>
    ''' Fires once when a CD track's length has elapsed, because JukeBoxEngine sets its interval to
    ''' that length.
    ''' </summary>
    Private Sub Timer_CDS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_CDS.Tick

        ' Both timers stop before the next track is picked; JukeBoxEngine restarts them and sets a
        ' fresh interval.
        Timer_CDS.Enabled = False
        Timer_CDS.Interval = 1
        Timer_CDS.Stop()
        Timer_CD.Enabled = False
        Timer_CD.Stop()


        ' The finished row is marked played (red "yes") and unchecked only if no rows were checked
        ' when the count was last taken. While checked rows drive playback, this step is skipped.
        If SelectedTrackCount <= 0 Then
            ListView2.Items(JB_PlayingIndex - 1).UseItemStyleForSubItems = False
            ListView2.Items(JB_PlayingIndex - 1).SubItems(2).ForeColor = Color.Red
            ListView2.Items(JB_PlayingIndex - 1).SubItems(2).Text = "yes"
            ListView2.Items(JB_PlayingIndex - 1).Checked = False
        End If

        SelectedTrackCount = ListView2.CheckedItems.Count
        PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages + "Buttons\jukebox\Cd_in_out.jpg"))
        PlaySound(PathSound + "App\ding.wav", 1)
        ' Passing False lets mode 2 advance to the following row instead of replaying the current
        ' one.
        JukeBoxEngine(False)
    End Sub

    ''' <summary>
    ''' Chooses and starts the next track. JB_PlayMode 1 is random, 0 is sequential, and 2 with
    ''' AnyRequest False reads the row after JB_PlayingIndex. Checked rows take priority over every
    ''' mode. The chosen row's name ending decides between file playback and the CD.
    ''' </summary>
    Public Sub JukeBoxEngine(ByVal AnyRequest As Boolean)

        Dim DateTobePlayed As Boolean
        Dim SessionType As String
        Dim IndxX As Integer
        Dim RecordCount As Integer
        Dim AllIndex As Integer = 0
        Dim UserIndex As Integer = 0
        Dim Pext As String

        DateTobePlayed = True
        RecordCount = ListView2.Items.Count
        IndxX = 0
        AllIndex = 0
        Pext = Nothing
        SelectedTrackCount = ListView2.CheckedItems.Count

        If JB_PlayMode = 1 Then
            Randomize()
            If SelectedTrackCount > 0 Then
                ' The product is assigned to an Integer, so it is rounded; with 10 rows, 9 * Rnd()
                ' + 1 lies in [1, 10) and rounds to 1..10. If any rows are checked, this pick is
                ' replaced below by the first checked row.
                JB_PlayingIndex = Int(SelectedTrackCount - 1) * Rnd() + 1
            Else
                JB_PlayingIndex = Int(RecordCount - 1) * Rnd() + 1
            End If

        Else
            If JB_PlayMode = 2 And AnyRequest = False Then
                ' UserIndex 1 shifts the row read below by one without changing JB_PlayingIndex;
                ' with JB_PlayingIndex 3, row index 3, the fourth row, is played.
                UserIndex = 1

            ElseIf JB_PlayMode = 0 Then
                ' Sequential play advances the index only when no rows are checked. With 8 rows
                ' and JB_PlayingIndex 8, the increment to 9 passes RecordCount and triggers the
                ' rewind below.
                If SelectedTrackCount = 0 Then
                    JB_PlayingIndex = JB_PlayingIndex + 1
                    ' Past the last row, sequential play stops, rewinds to 0 and marks every row's
                    ' column 2 as not played; the buttons are left as Stop leaves them.
                    If JB_PlayingIndex > RecordCount Then
                        JB_PlayingIndex = 0
                        JB_Stopped = True
                        For IndxX = 0 To RecordCount - 1
                            ListView2.Items(IndxX).UseItemStyleForSubItems = False
                            ListView2.Items(IndxX).SubItems(2).ForeColor = Color.SlateBlue
                            ListView2.Items(IndxX).SubItems(2).Text = "no"
                        Next
                        PB_JBStop_Click(PB_JBStop, EventArgs.Empty)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' The first checked row is played, and its 0-based Index plus 1 becomes JB_PlayingIndex;
        ' Timer_CDS or the recursion below unchecks it, so the next checked row comes up next
        ' time.
        If SelectedTrackCount > 0 Then
            TrackName = ListView2.CheckedItems.Item(0).SubItems(1).Text
            SessionType = ListView2.CheckedItems.Item(0).SubItems(2).Text
            AllIndex = ListView2.CheckedItems.Item(0).Index + 1
            JB_PlayingIndex = AllIndex
        Else

            ' Unchecked play reads row JB_PlayingIndex - 1 + UserIndex, and AllIndex is taken from
            ' the numeric text in column 0 rather than from the row position.
            TrackName = ListView2.Items.Item(JB_PlayingIndex - 1 + UserIndex).SubItems(1).Text
            SessionType = ListView2.Items.Item(JB_PlayingIndex - 1 + UserIndex).SubItems(2).Text
            AllIndex = CInt(ListView2.Items.Item(JB_PlayingIndex - 1 + UserIndex).SubItems(0).Text)
        End If
        Pext = Microsoft.VisualBasic.Right(TrackName, 3).ToLower

        ' This is a substring search over the joined list, so any three characters found anywhere
        ' in it pass. Any other ending makes the method call itself again to pick another track
        ' under the same mode, past this row: a checked row is unchecked, else the index moves on.
        If InStr("wmacdamp3m3uwav", Pext) = 0 Then
            ' The single-line If unchecks the checked row, or else copies column 0's number into
            ' JB_PlayingIndex, so the recursive call starts from this row.
            If SelectedTrackCount > 0 Then ListView2.CheckedItems.Item(0).Checked = False Else JB_PlayingIndex = AllIndex
            JukeBoxEngine(False)
            Exit Sub
        End If

        ' CD playback is used when the form is in CD mode or the name ends in cda; JB_PlayingIndex
        ' is passed as the CD track number.
        If SetPlayingFrom = True Or Pext = "cda" Then

            audioCD.tracksSetTrackWithPlay = JB_PlayingIndex

            ' Timer_CDS gets the current track's length converted to milliseconds by
            ' MSFMilliseconds, so it ticks when the track should end and chains to the next one.
            If audioCD.tracksCurrentTrackLengthInMSF.ToString <> "" Then
                Dim IntervalTm As Integer = MSFMilliseconds(audioCD.tracksCurrentTrackLengthInMSF.ToString)

                Timer_CDS.Interval = IntervalTm
                Timer_CDS.Enabled = True
                Timer_CDS.Start()
            End If

        End If
        Timer_CD.Enabled = True
        Timer_CD.Start()
        If SetPlayingFrom = False Then
            AnySoundIsPlaying = True
            ' Any open file is closed before Music\TrackName is opened under the alias "mysound1",
            ' so only one file is held open at a time.
            SoundPlayer.CloseAllFiles()
            SoundPlayer.Filename = PathSound + "Music\" + TrackName
            SoundPlayer.AliasName = "mysound1"
            SoundPlayer.OpenFile()
            ' PlayFile stops the file first; that stop is not the end of a track.
            SndPlaying = False
            SoundPlayer.PlayFile()
            SndPlaying = True
        Else
            If SetPlayingFrom = True Then
                audioCD.cmdPlayCD()
            End If
        End If


        ' The track info panel is shown and the CD picture switches to its playing animation for
        ' either playback path.
        ShowHideTrackInfo(True)
        PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages + "Buttons\jukebox\Cd_playing.gif"))

    End Sub


    ''' <summary>
    ''' Asks the user for an album name, then copies files from the first CD-ROM drive into Music\
    ''' under that name through CopyDirectory. An empty answer, which InputBox also returns on
    ''' Cancel, skips the copy; the sound and message follow any Yes.
    ''' </summary>
    Private Sub PB_AddLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AddLibrary.Click

        Dim WordAlume As String = Nothing
        Dim PathFrom As String = Nothing
        Dim PathTo As String = Nothing
        Dim ReadCD As String = Nothing
        Dim ans As DialogResult

        PathFrom = Nothing
        PathTo = Nothing
        ReadCD = GetFirstCdRomDriveLetter()
        ans = MsgBox("Do you want to add MP3 files on the cd to music library?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If ans = DialogResult.Yes Then
            WordAlume = InputBox("What is albume name?", "Albume name!")

            If WordAlume <> "" Then
                PathTo = PathSound + "Music\"
                CopyDirectory(ReadCD, PathTo, WordAlume)
            End If
            PlaySound(PathSound + "App\glub.wav", 1)
            MsgBox("All files have been transferred to library successfully!", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Hovering swaps the add-library picture between its over and out images.
    ''' </summary>
    Private Sub PB_AddLibrary_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddLibrary.MouseEnter
        PB_AddLibrary.Image = Image.FromFile(ImageFile(PathImages + "Buttons\JukeBox\Add_Lib_Over.jpg"))
    End Sub
    Private Sub PB_AddLibrary_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddLibrary.MouseLeave
        PB_AddLibrary.Image = Image.FromFile(ImageFile(PathImages + "Buttons\JukeBox\Add_Lib_Out.jpg"))
    End Sub

    ''' <summary>
    ''' Copies the setup table into the options controls by column position 1 to 12. Every row read
    ''' overwrites the same controls, so the last row's values are the ones that stand. It then
    ''' fills both category combos from the photo subfolders.
    ''' </summary>
    Private Sub LoadSetupParams()

        Dim MyConnection As OleDbConnection
        Dim MyCommand As OleDbCommand
        Dim MySqlCommand As String
        Dim myReader As OleDbDataReader
        Dim i As Integer
        Dim FolderName As String
        Dim MyPath As String
        Dim SubFolderPairs As String()

        MySqlCommand = "SELECT * FROM setup"

        MyConnection = New OleDbConnection(ConnStr)
        MyCommand = New OleDbCommand(MySqlCommand, MyConnection)
        MyCommand.CommandText = MySqlCommand
        MyConnection.Open()
        myReader = MyCommand.ExecuteReader(CommandBehavior.CloseConnection)

        While myReader.Read()

            NUD_PhotoDisplayTime.Value = CDec(myReader.GetValue(1))
            ' Stored values are seconds; multiplying by 1000 gives the timer interval in
            ' milliseconds, so 5 becomes 5000.
            Timer_Photo.Interval = CInt(myReader.GetValue(1)) * 1000
            NUD_LyricsDisplayTime.Value = CDec(myReader.GetValue(2))
            Timer_Lyrics.Interval = CInt(myReader.GetValue(2)) * 1000
            ' Column 3 holds one packed ARGB integer, which sets the lyric colour on four
            ' controls.
            LB_LyricsFontColor.BackColor = Color.FromArgb(CInt(myReader.GetValue(3)))
            LB_ShowLyric.ForeColor = Color.FromArgb(CInt(myReader.GetValue(3)))
            Label2.ForeColor = Color.FromArgb(CInt(myReader.GetValue(3)))
            SelectedFontColor = Color.FromArgb(CInt(myReader.GetValue(3)))
            CMB_Fonts.SelectedValue = myReader.GetValue(4)
            SelectedFont = CStr(myReader.GetValue(4))
            Try
                ' If the stored font name cannot produce a Font, Arial at the same size is used
                ' instead, so a missing font never stops the load.
                LB_ShowLyric.Font = New Font(myReader.GetValue(4).ToString, 8, FontStyle.Regular)
            Catch ex As Exception
                LB_ShowLyric.Font = New Font("Arial", 8, FontStyle.Regular)
            End Try
            Try
                Label2.Font = New Font(myReader.GetValue(4).ToString, 7, FontStyle.Regular)
            Catch ex As Exception
                Label2.Font = New Font("Arial", 7, FontStyle.Regular)
            End Try
            CB_LyricsFloating.Checked = CBool(myReader.GetValue(5))
            CB_ShowPhotoCounter.Checked = CBool(myReader.GetValue(6))
            LB_PhotoCounter.Visible = CBool(myReader.GetValue(6))
            CMB_AnimationCategory.SelectedItem = myReader.GetValue(7)
            SelectedCategory = myReader.GetValue(7)
            CategoryIndex = CMB_AnimationCategory.FindStringExact(SelectedCategory)
            CB_PhotographAnimation.Checked = CBool(myReader.GetValue(8))
            CB_LyricsAnimation.Checked = CBool(myReader.GetValue(9))
            ' The lyrics button is shown when either the lyrics animation or the floating option
            ' is off.
            If CB_LyricsAnimation.Checked = False Or CB_LyricsFloating.Checked = False Then
                showlyricsbutton(True)
            End If
            CB_MediaPlayer.Checked = CBool(myReader.GetValue(10))
            CB_PlayRecordedVoice.Checked = CBool(myReader.GetValue(11))
            CB_Watcher.Checked = CBool(myReader.GetValue(12))
        End While

        myReader.Close()
        MyConnection.Close()

        SubFolderPairs = Directory.GetDirectories(PathImages + "SlideShowPhotos")

        'populate Animation category combo box:
        i = 0
        For Each MyPath In SubFolderPairs
            FolderName = MyPath
            FolderName = StrReverse(FolderName)
            ' Reversing the path, cutting at the first separator and reversing back leaves the
            ' last segment: ...\SlideShowPhotos\Beach becomes "hcaeB\..." and then "Beach".
            FolderName = Microsoft.VisualBasic.Left(FolderName, InStr(FolderName, IO.Path.DirectorySeparatorChar) - 1)
            FolderName = StrReverse(FolderName)
            ' Insert at i keeps both combos in the order GetDirectories returned the folders.
            CMB_AnimationCategory.Items.Insert(i, FolderName)
            CBX_SelectCategory.Items.Insert(i, FolderName)
            i = i + 1
        Next

    End Sub


    ''' <summary>
    ''' Shows the next Lyrics record on each tick, wrapping RecNum back to 1 after TotalRecords;
    ''' with 12 records, RecNum goes from 12 to 13 and is reset to 1.
    ''' </summary>
    Private Sub Timer_Lyrics_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Lyrics.Tick
        Dim SelectedLyricFile As String
        Dim MyConnection As OleDbConnection
        Dim MyCommand As OleDbCommand
        Dim MySqlCommand As String
        Dim myReader As OleDbDataReader
        Dim i As Integer

        RecNum = RecNum + 1
        If RecNum > TotalRecords() Then
            RecNum = 1
        End If
        RecordLyric = RecNum
        MySqlCommand = "SELECT * FROM Lyrics WHERE RecordNumber=" & RecNum

        MyConnection = New OleDbConnection(ConnStr)
        MyCommand = New OleDbCommand(MySqlCommand, MyConnection)
        MyCommand.CommandText = MySqlCommand
        MyConnection.Open()
        myReader = MyCommand.ExecuteReader(CommandBehavior.CloseConnection)
        i = 0
        While myReader.Read()
            ' The label joins columns 1, 3 and 5 with blank lines between them, and column 1 also
            ' serves as the title and as the recorded voice file name.
            Label2.Text = myReader.GetValue(1) & vbCrLf & vbCrLf & myReader.GetValue(3) & vbCrLf & vbCrLf & myReader.GetValue(5)
            Label2.BringToFront()
            ShownLyric = Label2.Text
            LB_ShownLyricTitle.Text = myReader.GetValue(1).ToString
            ' Disabling and re-enabling the timer restarts its countdown with an interval of
            ' CountLinesSetSpeed seconds for this lyric, so longer lyrics stay on screen longer.
            i = CountLinesSetSpeed(ShownLyric) * 1000
            Timer_Lyrics.Enabled = False
            Timer_Lyrics.Interval = i
            Timer_Lyrics.Enabled = True

            ' A recording at My-Sounds\<title>.wav plays only when the option is checked, no CD is
            ' playing and the file exists.
            If CB_PlayRecordedVoice.Checked = True And audioCD.chkIsCDDiskPlaying = False Then
                If IO.File.Exists(PathSound + "My-Sounds\" & myReader.GetValue(1) & ".wav") Then
                    SelectedLyricFile = PathSound + "My-Sounds\" & myReader.GetValue(1) & ".wav"
                    PlaySound(SelectedLyricFile, 1)
                End If
            End If
        End While
        MyConnection.Close()

        Label2.Visible = True

        ' Floating lyrics hand on to Timer_Delay after each new lyric is shown.
        If CB_LyricsFloating.Checked = True Then
            Timer_Delay.Enabled = True
            Timer_Delay.Start()
        End If
    End Sub

    ''' <summary>
    ''' Divides the photo's width and height by a whole-number factor taken from how much the
    ''' photo's height-to-width ratio exceeds the panel's. For example, a panel 400 by 300 gives
    ''' 0.75, and a photo 200 wide by 600 tall gives 3 - 0.75 = 2.25; CInt makes that 2, so the size
    ''' becomes 100 by 300.
    ''' </summary>
    Public Function CalcSize(ByVal GetW As Single, ByVal GetH As Single, ByRef SetW As Integer, ByRef SetH As Integer) As Boolean
        Dim PanelRela As Single
        Dim PhotoRela As Single

        PanelRela = Panel_Child.Height / Panel_Child.Width

        PhotoRela = (GetH / GetW) - PanelRela
        Debug.WriteLine("ZF=" + PhotoRela.ToString)
        Debug.WriteLine("")

        ' A ratio at or below the panel's rounds to 0 or less and is replaced by 1, leaving the
        ' size unchanged.
        If CInt(PhotoRela) <= 0 Then PhotoRela = 1
        SetW = GetW / CInt(PhotoRela)
        SetH = GetH / CInt(PhotoRela)
        Debug.WriteLine("SETW=" + SetW.ToString + "  SETH=" + SetH.ToString)

    End Function

    ''' <summary>
    ''' Draws one photo per call from SlideShowPhotos\SelectedCategory, using PhotoCnt as the file
    ''' index, and then advances PhotoCnt.
    ''' </summary>
    Public Sub DisplayPhoto()
        Dim MaxArray As Integer
        Dim Index As Integer
        Dim ReSizeW As Integer
        Dim ReSizeH As Integer
        Dim Scale As Single
        Dim OrigImg As Bitmap
        Dim SizedImg As Bitmap
        Dim Graph As Graphics
        Dim LoadPhotoFile As String
        Dim DrawAt As Integer
        Dim MyFiles As String()


        LB_ShownLyricTitle.Text = SelectedCategory

        If System.IO.Directory.Exists(PathImages + "SlideShowPhotos" + "\" + SelectedCategory + "\") = True Then
            MyFiles = Directory.GetFiles(PathImages + "SlideShowPhotos" + "\" + SelectedCategory + "\")

            MaxArray = MyFiles.GetUpperBound(0) + 1
            ' With PhotoCnt in range, the photo is drawn. Past the end, or in an empty folder, an
            ' unchecked CB_ShowPicAll restarts the same folder at 0. A checked one, or a missing
            ' folder, falls through to switch category.
            If MaxArray <= 0 Or PhotoCnt >= MaxArray Then
                If CB_ShowPicAll.Checked = False Then
                    PhotoCnt = 0
                    GoTo NextFile
                End If
            Else
                GoTo NextFile
            End If
        End If
        ' Category advance wraps to the first combo item. PhotoCnt is reset and nothing is drawn
        ' on this call; the next call shows the new folder's first photo.
        CategoryIndex = CategoryIndex + 1
        If CategoryIndex <= CMB_AnimationCategory.Items.Count - 1 Then
            SelectedCategory = CMB_AnimationCategory.Items(CategoryIndex)
        Else
            CategoryIndex = 0
            SelectedCategory = CMB_AnimationCategory.Items(CategoryIndex)

        End If
        PhotoCnt = 0
        Exit Sub

NextFile:
        ' From here on, any runtime error moves execution to the next statement instead of
        ' raising.
        On Error Resume Next
        LoadPhotoFile = Nothing

        Dim FileSources As String = "bmp,jpg,gif,tif,png,wmf,ico"

        OrigImg = New Bitmap(ImageFile(MyFiles(PhotoCnt)))
        ' This is a substring match of the last three characters against the list. Other files are
        ' not drawn but still count toward PhotoCnt and the counter.
        If InStr(FileSources, Microsoft.VisualBasic.Right(MyFiles(PhotoCnt), 3).ToLower) <> 0 Then
            ReSizeW = OrigImg.Width
            ReSizeH = OrigImg.Height
            If Not ReSizeW > Panel_Child.Width Then
                Scale = 0
            Else
                Scale = ReSizeW / Panel_Child.Width
            End If
            Scale = 1
            SizedImg = New Bitmap(Panel_Child.Width, Panel_Child.Height)
            Graph = Graphics.FromImage(SizedImg)
            ' A photo larger than the panel in either direction is stretched to fill it. A smaller
            ' one is centred at its own size, or stretched with the magnifier shown when
            ' CB_MagnifyPhotos is checked; a 300-wide photo in a 400-wide panel is drawn at x =
            ' 50.
            If ReSizeH > Panel_Child.Height Or ReSizeW > Panel_Child.Width Then
                Graph.DrawImage(OrigImg, 0, 0, Panel_Child.Width, Panel_Child.Height)
                PB_Magnifier.Visible = False
            Else
                DrawAt = (Panel_Child.Width - OrigImg.Width) / 2
                Dim DrawAsY As Integer = (Panel_Child.Height - OrigImg.Height) / 2
                If CB_MagnifyPhotos.Checked = False Then
                    Graph.DrawImage(OrigImg, DrawAt, DrawAsY, OrigImg.Width, OrigImg.Height)
                    PB_Magnifier.Visible = False
                Else
                    Graph.DrawImage(OrigImg, 0, 0, Panel_Child.Width, Panel_Child.Height)
                    PB_Magnifier.Visible = True
                End If

            End If

            ' Each call draws into a new panel-sized bitmap, which replaces the background.
            Panel_Child.BackgroundImage = SizedImg

            Index = 0
        End If

        ''Show image by slidePhotoCnt:
        PhotoCnt = PhotoCnt + 1
        If PhotoCnt = 0 Then
            Index = 1
        Else
            Index = CInt(PhotoCnt)
        End If
        ' The counter shows PhotoCnt after the increment, so the first of 5 photos reads "1 of 5".
        LB_PhotoCounter.Text = Index.ToString + " of " + MaxArray.ToString

    End Sub


    ''' <summary>
    ''' Slides the navigation panel to x = 0, keeping its y, and shows it while hiding PB_Wacther;
    ''' PB_NavOnOff_Click below reverses both.
    ''' </summary>
    Private Sub PB_NavigationButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_NavigationButton.Click
        PB_Wacther.Visible = False


        Panel_Navigation.Location = New Point(0, Panel_Navigation.Location.Y)

        Panel_Navigation.Visible = True
        Panel_Navigation.BringToFront()
        PlaySound(PathSound + "App\swish.wav", 1)
    End Sub


    Private Sub PB_NavOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_NavOnOff.Click
        PB_Wacther.Visible = True

        Panel_Navigation.Location = New Point(0, Panel_Navigation.Location.Y)

        Panel_Navigation.Visible = False
        Panel_Navigation.BringToFront()
        PlaySound(PathSound + "App\swish.wav", 1)
    End Sub

    ''' <summary>
    ''' These hover handlers swap between each button's over and out images and play a short sound.
    ''' </summary>
    Private Sub PB_NavigationButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NavigationButton.MouseEnter
        PB_NavigationButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\onoff_over.jpg"))
        PlaySound(PathSound + "App\glup.wav", 0)
    End Sub

    Private Sub PB_NavigationButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NavigationButton.MouseLeave
        PB_NavigationButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\onoff_out.jpg"))
        PlaySound(PathSound + "App\glup.wav", 1)
    End Sub
    Private Sub PB_NavOnOff_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NavOnOff.MouseEnter
        PB_NavOnOff.Image = Image.FromFile(ImageFile(PathImages + "JPG\OnOff_Over.jpg"))
        PlaySound(PathSound + "App\glup.wav", 1)
    End Sub
    Private Sub PB_NavOnOff_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NavOnOff.MouseLeave
        PB_NavOnOff.Image = Image.FromFile(ImageFile(PathImages + "JPG\OnOff_Out.jpg"))
        PlaySound(PathSound + "App\glup.wav", 1)
    End Sub
    Private Sub PB_AddButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddButton.MouseEnter
        PB_AddButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Add_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub
    Private Sub PB_AddButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddButton.MouseLeave
        PB_AddButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Add_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_DeleteButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_DeleteButton.MouseEnter
        PB_DeleteButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Delete_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_DeleteButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_DeleteButton.MouseLeave
        PB_DeleteButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Delete_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

End Class
End Namespace
