' Handles two parts of the form: a lyrics editor backed by an OleDb Lyrics table, and a jukebox
' that plays either the files in the Music folder or an audio CD. A double-click on a lyric title
' deletes its row or loads it into the edit panel, depending on DeleteModify, and
' PopulateModeSelect fills the poet list with distinct names through AddPoetName. For the jukebox,
' SetPlayingFrom picks the source (True for CD), PB_JBCDLib_Click flips it and JukeBoxLoader
' refills ListView2, and the transport buttons route through ShiftSong into JukeBoxEngine, with
' JB_PlayingIndex as the shared position. A library track's end arrives as SoundStopped and queues
' the next track unless JB_Stopped is set, while a CD track's end is timed by Timer_CDS, whose
' remaining time MSFMilliseconds computes from mm:ss:ff strings. PauseAni, SndPlaying and the
' Pause button's Enabled flag carry the play and pause state between handlers, and the MouseEnter
' and MouseLeave pairs only swap button images.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
imports System.Drawing.Printing
Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the pointer in screen coordinates from Control.MousePosition, not the
    ''' control-relative e.X and e.Y, into the form fields GetCursorX and GetCursorY.
    ''' </summary>
    Private Sub PB_Layers_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        GetCursorX = MousePosition.X
        GetCursorY = MousePosition.Y
    End Sub


    ''' <summary>
    ''' A mouse press on the volume control only sets TunningDone to True.
    ''' </summary>
    Private Sub PB_MasterVolume_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        TunningDone = True
    End Sub

    ''' <summary>
    ''' The selected node's text is used as the lyric title, and titles shorter than two characters
    ''' are ignored. With DeleteModify False, the node and every Lyrics row with that title are
    ''' deleted and a ding plays. With True, the edit panel opens filled from the matching row.
    ''' </summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        GetSelected = Me.TreeView1.SelectedNode.Text
        If GetSelected.Length < 2 Then
            Exit Sub
        End If
        Dim sSQL As String = Nothing
        Dim CON As New OleDbConnection(ConnStr)
        ' The command is built with no text; each branch sets CommandText and binds the title
        ' before the connection opens.
        Dim CMD As OleDbCommand = New OleDbCommand(sSQL, CON)
        Select Case DeleteModify
            Case False
                ' OleDb binds parameters by position, so the ? takes the one value added below,
                ' and the name "title" plays no part in the match.
                sSQL = "DELETE * FROM lyrics WHERE title=?;"
                If GetSelected.Length > 1 Then
                    ' The title leaves the tree first; the DELETE below then removes every row
                    ' with that title, duplicates included.
                    TreeView1.SelectedNode.Remove()
                End If

                CMD.CommandText = sSQL
                CMD.Parameters.AddWithValue("title", GetSelected)
                CON.Open()
                CMD.ExecuteNonQuery()
            ' Modify path: the edit panel is placed at a fixed spot with the modify background,
            ' then filled from the row. Columns are read by ordinal: 1 title, 2 date, 3 lyric
            ' text, 5 poet name. PopulateModeSelect uses the same ordinals for title, date and
            ' poet.
            Case True
                Panel_IO.BackgroundImage = Image.FromFile(ImageFile(PathImages & "JPG\Panel_Modify_B.jpg"))
                Panel_AddLyric.Location = New Point(16, 40)
                Panel_AddLyric.Size = New Size(343, 406)
                Panel_AddLyric.BringToFront()
                Panel_AddLyric.Visible = True
                sSQL = "SELECT * FROM lyrics WHERE Title= ?;"
                CMD.CommandText = sSQL
                CMD.Parameters.AddWithValue("title", GetSelected)

                CON.Open()
                ' With CloseConnection, closing the reader would also close CON; here CON.Close
                ' below closes it after the loop. If several rows share the title, each one
                ' overwrites the controls and the last row read stays.
                Dim DR As OleDbDataReader = CMD.ExecuteReader(CommandBehavior.CloseConnection)
                Do While DR.Read
                    Me.TBX_LyricTitle.Text = CStr(DR.GetValue(1))
                    Me.TBX_Lyric.Text = CStr(DR.GetValue(3))
                    ' SelectedItem picks the poet only when an equal item is already in
                    ' CMB_PoetName's list.
                    Me.CMB_PoetName.SelectedItem = DR.GetValue(5)
                    ' The date goes through its string form and CDate, so it is parsed with the
                    ' current culture's date format.
                    Me.DateTimePicker1.Value = CDate(DR.GetValue(2).ToString)
                    ' A recording is looked up by title: title Rain gives PathSound &
                    ' "My-Sounds\Rain.wav". Only when that file exists are the play and stop
                    ' buttons enabled and the animated play image shown; otherwise they keep the
                    ' state they had.
                    If System.IO.File.Exists(PathSound & "My-Sounds\" & DR.GetValue(1).ToString & ".wav") Then
                        PB_APlayButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addl_play_ani.gif"))
                        PB_APlayButton.Enabled = True
                        PB_StopButton.Enabled = True
                    End If

                Loop
                CON.Close()
                ' Leaving here skips the ding that follows a delete.
                Exit Sub
        End Select
        ' Only the delete path reaches this close and the confirmation sound.
        CON.Close()
        PlaySound(PathSound & "App\ding.wav", 1)

    End Sub

    ''' <summary>
    ''' Clears the poet combo and the title list, then reads every Lyrics row and offers each poet
    ''' name to AddPoetName. The combo therefore holds distinct names in the order the rows come
    ''' back, and the first name is selected when there is one.
    ''' </summary>
    Private Sub PopulateModeSelect()
        Me.CB_SelectPoet.Items.Clear()
        Me.LB_LyricTitles.Items.Clear()
        Dim i As Integer
        Dim PoetName As String
        Dim frist As String
        Dim strSongTitle As String
        Dim strSongDate As String
        Dim sSQL As String = Nothing
        Dim CON As New OleDbConnection(ConnStr)
        Dim CMD As OleDbCommand = New OleDbCommand(sSQL, CON)
        sSQL = "SELECT * FROM Lyrics"
        CMD.CommandText = sSQL
        CON.Open()
        Dim DR As OleDbDataReader = CMD.ExecuteReader(CommandBehavior.CloseConnection)
        Do While DR.Read
            i = i + 1
            ' Column 5 is the poet name, the same ordinal the modify path uses for CMB_PoetName.
            PoetName = DR.GetValue(5).ToString
            frist = CStr(Strings.Left(PoetName, 1).ToUpper)
            strSongTitle = DR.GetValue(1).ToString
            strSongDate = DR.GetValue(2).ToString
            AddPoetName(PoetName)
        Loop
        ' With no rows (an empty Lyrics table) the list is empty and no poet is selected.
        If Me.CB_SelectPoet.Items.Count > 0 Then Me.CB_SelectPoet.SelectedIndex = 0
        CON.Close()
    End Sub

    ''' <summary>
    ''' FindStringExact with -1 searches the whole list from the start and ignores case, so "poet a"
    ''' after "Poet A" is not added again and the first spelling seen stays. The return value is
    ''' never assigned, so the function gives False in both branches.
    ''' </summary>
    Private Function AddPoetName(ByVal GetPoetName As String) As Boolean
        Dim i As Integer = 0
        If CB_SelectPoet.FindStringExact(GetPoetName, -1) > -1 Then
            Exit Function
        Else
            ' Unless you need it to be sorted in alphabetical order you can just add it:
            CB_SelectPoet.Items.Add(GetPoetName)
        End If

    End Function

    ''' <summary>
    ''' The dialog edits pdoc's printer settings, and pdoc prints only on OK, so Cancel sends
    ''' nothing.
    ''' </summary>
    Private Sub PB_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This shows the print dialog box and then send the document to the printer if OK is clicked.
        Dim pd As New PrintDialog
        pd.Document = pdoc
        If pd.ShowDialog = Windows.Forms.DialogResult.OK Then
            pdoc.Print()
        End If

    End Sub

    ''' <summary>
    ''' Refills ListView2 from the Music folder when FromWhere is False, or from the selected CD
    ''' drive when True, one row per file with a number, a name and a "no" column. The result is
    ''' FromWhere when listing finishes, so a library listing returns False whether or not it found
    ''' files. The empty-folder and no-disc exits also return False.
    ''' </summary>
    Private Function JukeBoxLoader(ByVal FromWhere As Boolean) As Boolean
        ListView2.Items.Clear()
        Dim k As Integer = 0
        Dim strFullPathName As String = Nothing
        Dim strSongTitle As String = Nothing
        Dim t As Integer = 0
        Select Case FromWhere
            Case False
                PB_AddLibrary.Visible = True
                Dim strSongFiles As String()
                Dim aa As Integer
                Dim cc As Boolean
                cc = Directory.Exists(PathSound & "Music\")
                strSongFiles = Directory.GetFiles(PathSound & "Music\")
                ' GetUpperBound(0) is the file count minus one, so -1 means an empty folder.
                aa = (strSongFiles.GetUpperBound(0))
                If aa < 0 Or Not (cc = True) Then
                    MsgBox("There are no music files under the Music directory!", MsgBoxStyle.Exclamation)
                    Return False
                End If
                ' All paths share the same folder, so sorting them orders the rows by file name,
                ' and the row numbers follow this order.
                Array.Sort(strSongFiles)


                For Each strFullPathName In strSongFiles

                    ' The file name is cut from the path by reversing it, keeping the text before
                    ' the first separator and reversing back: "C:\S\Music\a.mp3" reversed starts
                    ' "3pm.a\", Left keeps "3pm.a", and that reverses to "a.mp3". The extension
                    ' stays in the title, and strSongFiles(k) walks the same order as the loop
                    ' variable.
                    strSongTitle = StrReverse(strSongFiles(k))
                    strSongTitle = Strings.Left(strSongTitle, InStr(strSongTitle, IO.Path.DirectorySeparatorChar) - 1)
                    strSongTitle = StrReverse(strSongTitle)
                    ' Items(k) finds the new row because the list was cleared at the start and k
                    ' counts the rows added. SubItems.Add(1) and Add(2) only create a subitem with
                    ' that number as its first text, which setting .Text then replaces; they are
                    ' not column indexes.
                    ListView2.Items.Add((k + 1).ToString)
                    Me.ListView2.Items(k).SubItems.Add(1).Text = strSongTitle
                    Me.ListView2.Items(k).SubItems.Add(2).Text = "no"
                    k += 1
                Next
            Case True
                PB_AddLibrary.Visible = True
                ' With no disc the list stays empty, as cleared above, and the function returns
                ' False.
                If audioCD.chkIsCDDiskInDrive = False Then
                    Exit Function
                End If
                Dim CDFiles As String() = Directory.GetFiles(audioCD.devicesSelectedCDDrive.ToString)
                ' In track order, as the disc lists them, like the library's files.
                Array.Sort(CDFiles)
                ' x numbers the rows and y numbers the tracks; they advance together, so both
                ' equal the file's position.
                Dim x As Integer = 0
                Dim y As Integer = 0
                strFullPathName = Nothing
                x = 0

                For Each strFullPathName In CDFiles
                    strSongTitle = StrReverse(CDFiles(y))
                    strSongTitle = Strings.Left(strSongTitle, InStr(strSongTitle, IO.Path.DirectorySeparatorChar) - 1)
                    strSongTitle = StrReverse(strSongTitle)
                    ListView2.Items.Add((x + 1).ToString)
                    ' CD rows show the 1-based position before the file name, so the second file
                    ' shows "2:" followed by its name, and all three columns are coloured
                    ' MediumBlue.
                    Me.ListView2.Items(x).SubItems.Add(1).Text = (y + 1).ToString & ":" & strSongTitle
                    Me.ListView2.Items(x).SubItems.Add(2).Text = "no"
                    ListView2.Items(x).SubItems(0).ForeColor = Color.MediumBlue
                    ListView2.Items(x).SubItems(1).ForeColor = Color.MediumBlue
                    ListView2.Items(x).SubItems(2).ForeColor = Color.MediumBlue
                    x += 1
                    y += 1
                Next
        End Select
        Return FromWhere
    End Function

    ''' <summary>
    ''' Shows or hides the track labels as one group and writes the play-mode text from Pms on each
    ''' call. Hiding also stops Timer_CD and Timer_CDS, so the Stop and Eject handlers, which pass
    ''' False, halt the CD track-end timer as well. The return value is never assigned.
    ''' </summary>
    Private Function ShowHideTrackInfo(ByVal GetStat As Boolean) As Boolean
        Me.LB_TrackNo.Visible = CBool(GetStat)
        Me.LB_SongName.Visible = GetStat
        Me.LB_TrackLength.Visible = GetStat
        Me.LB_TrackPosition.Visible = GetStat
        Me.LB_ElapsedTime.Visible = GetStat
        Me.LB_TrackNumber.Visible = GetStat


        Me.LB_PlayingSongTitle.Visible = CBool(GetStat)
        Me.LB_Position.Visible = CBool(GetStat)
        Me.LB_PlayMode.Visible = GetStat
        Me.LB_PlayingMode.Visible = GetStat
        Me.LB_PlayingMode.Text = Pms

        If GetStat = False Then
            Me.Timer_CD.Enabled = False
            Me.Timer_CD.Stop()
            Timer_CDS.Enabled = False
            Timer_CDS.Stop()
        End If

        ' An audio disc makes PB_JBCdList visible; without one its visibility stays as it was,
        ' while the image below is reset either way.
        If audioCD.chkIsAudioCDDiskInDrive = True Then
            PB_JBCdList.Visible = True
        Else
        End If
        PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages & "Buttons\jukebox\Cd_in_out.jpg"))
    End Function


    Private Sub SoundPlayer_SoundStopped(ByVal mAlias As String) Handles SoundPlayer.SoundStopped
        ' Only a stop while SndPlaying is True counts as a track end. The pause handler clears
        ' SndPlaying around PlayFile, so the stop that PlayFile causes is ignored here.
        If SndPlaying = True Then
            ' The file is closed and SndPlaying cleared before the next track is queued, so a
            ' further stop event for the same file finds SndPlaying False and does nothing.
            SoundPlayer.CloseFile()
            SndPlaying = False
            ' Unless Stop was pressed: the next track, by the play mode, once the player's own timer
            ' tick has finished.
            If Not JB_Stopped Then BeginInvoke(New MethodInvoker(Sub() JukeBoxEngine(False)))
        End If

    End Sub

    ''' <summary>
    ''' Moves the jukebox by GetShiftState, as the button handlers pass it: 1 first, 2 previous, 3
    ''' next, 4 last. On CD it moves the disc and has JukeBoxEngine(True) play the new track; on the
    ''' library it computes a row index into JB_PlayingIndex and starts the engine. It returns
    ''' vstatus, which stays 0 because Nothing for an Integer is 0.
    ''' </summary>
    Private Function ShiftSong(ByVal GetShiftState As Byte) As Integer
        Dim vstatus As Integer = Nothing

        If SetPlayingFrom = True Then
            Dim GetTrack As Integer = audioCD.tracksGetTheCurrentTrackNumber
            Select Case GetShiftState
                Case 1
                    audioCD.cmdStopCD()
                    audioCD.cmdSeekToBeginningOfCD()
                Case 2
                    GetTrack -= 1
                    ' Previous on track 1 gives 0, clamped back to 1, and Next on track 12 of 12
                    ' gives 13, clamped to 12, so on CD the ends do not wrap.
                    If GetTrack < 1 Then GetTrack = 1
                    audioCD.cmdStopCD()
                    audioCD.tracksSetTrackWithPlay = GetTrack
                Case 3
                    GetTrack += 1
                    If GetTrack > audioCD.tracksGetTheTotalNumberOfTracks Then GetTrack = CInt(audioCD.tracksGetTheTotalNumberOfTracks)
                    audioCD.cmdStopCD()
                    audioCD.tracksSetTrackWithPlay = GetTrack
                Case 4
                    audioCD.cmdStopCD()
                    audioCD.tracksSetTrackWithPlay = audioCD.tracksGetTheTotalNumberOfTracks
            End Select
            ' Every CD shift ends in play, including First, which only seeked to the start: the
            ' engine plays the disc's new track, names it and arms its own end (Timer_CDS).
            Timer_CDS.Stop()
            ' The disc's 1-based track becomes the 0-based form the library branch also hands the
            ' engine: a disc now on track 4 leaves JB_PlayingIndex at 3.
            JB_PlayingIndex = audioCD.tracksGetTheCurrentTrackNumber - 1
            JukeBoxEngine(True)
        Else
            ' The 0-based row to play, from the playing track's 1-based JB_PlayingIndex; the
            ' engine's sequential step adds the 1 back.
            Dim ShiftIndex As Integer = JB_PlayingIndex - 1

            Select Case GetShiftState

                Case 1
                    ShiftIndex = 0
                Case 2
                    ' Previous stops at the first row (0).
                    ShiftIndex -= 1
                    ' With JB_PlayingIndex 3, ShiftIndex starts at 2 and Previous gives 1; with 2
                    ' or 1 it gives 0.
                    If ShiftIndex < 1 Then ShiftIndex = 0
                Case 3
                    ShiftIndex += 1


                    ' Next wraps past the last row to the first, with a thud sound. It counts only
                    ' checked rows when any are checked.
                    If ListView2.CheckedItems.Count > 0 Then
                        ' With 3 of 5 rows checked, JB_PlayingIndex 3 gives ShiftIndex 3, which is
                        ' kept. JB_PlayingIndex 4 gives 4, above the count, so it becomes 1 with
                        ' the thud.
                        If ShiftIndex > ListView2.CheckedItems.Count Then
                            ShiftIndex = 1
                            PlaySound(PathSound & "App\thud1.wav", 1)
                        End If
                    End If

                    ' With 5 rows and none checked, JB_PlayingIndex 5 gives ShiftIndex 5, which
                    ' reaches Items.Count and wraps to 0 with the thud.
                    If ShiftIndex >= ListView2.Items.Count Then
                        ShiftIndex = 0
                        PlaySound(PathSound & "App\thud1.wav", 1)
                    End If

                Case 4
                    If ListView2.CheckedItems.Count > 0 Then
                        ' Last is counted over the checked rows when any are checked, so 3 checked
                        ' rows give 2; otherwise over all rows, so 5 rows give 4.
                        ShiftIndex = ListView2.CheckedItems.Count - 1
                    Else
                        ShiftIndex = ListView2.Items.Count - 1
                    End If
            End Select

            ' The engine receives the target row in JB_PlayingIndex, and both the library file and
            ' the disc are closed or stopped before it starts.
            JB_PlayingIndex = ShiftIndex
            Me.SoundPlayer.CloseFile()
            audioCD.cmdStopCD()

            PlaySound(PathSound & "App\SwitchOff.wav", 1)
            JukeBoxEngine(True)

        End If
        Return vstatus
    End Function

    ''' <summary>
    ''' Each transport button has a MouseEnter and MouseLeave pair that loads its _over or _out
    ''' image from PathImages through ImageFile, creating a new Image on every hover change.
    ''' </summary>
    Private Sub PB_JBFirstSong_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBFirstSong.MouseEnter
        PB_JBFirstSong.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\FirstSong_over.jpg"))
    End Sub

    Private Sub PB_JBFirstSong_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBFirstSong.MouseLeave
        PB_JBFirstSong.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\FirstSong_out.jpg"))
    End Sub

    Private Sub PB_JBFirstSong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBFirstSong.Click

        ' First: the library restarts from row 0, and the disc seeks to its start and plays.
        ShiftSong(1)


    End Sub

    Private Sub PB_JBLastSong_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBLastSong.MouseEnter
        PB_JBLastSong.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\LastSong_over.jpg"))
    End Sub

    Private Sub PB_JBLastSong_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBLastSong.MouseLeave
        PB_JBLastSong.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\LastSong_out.jpg"))
    End Sub

    Private Sub PB_JBLastSong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBLastSong.Click
        ShiftSong(4)
    End Sub

    Private Sub PB_JBNext_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBNext.MouseEnter
        PB_JBNext.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\next_over.jpg"))
    End Sub

    Private Sub PB_JBNext_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBNext.MouseLeave
        PB_JBNext.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\next_out.jpg"))
    End Sub

    Private Sub PB_JBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBNext.Click
        ' Next wraps in the library but stops at the last track on CD.
        ShiftSong(3)
    End Sub

    Private Sub PB_JBPause_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPause.MouseEnter
        PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\pause_over.jpg"))
    End Sub

    Private Sub PB_JBPause_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPause.MouseLeave
        If PauseAni = False Then
            PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\pause_out.jpg"))
        Else
            PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\pause_ani.gif"))
        End If

    End Sub

    ''' <summary>
    ''' In CD mode the disc is paused and resumed together with Timer3 and Timer_CD, and the track's
    ''' end timer Timer_CDS stops with it and resumes for the rest of the track. In library mode
    ''' a click pauses only while a sound is playing and not already paused, and every other click
    ''' resumes with PlayFile. PauseAni records the paused state, and the hover handler relies on it
    ''' to keep the animated image.
    ''' </summary>
    Private Sub PB_JBPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPause.Click
        If SetPlayingFrom = True Then
            If PauseAni = True Then
                Me.Timer3.Enabled = True
                Me.Timer3.Start()
                Timer_CD.Enabled = True
                PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\pause_out.jpg"))
                PauseAni = False
                audioCD.cmdPlayCD()
                ' The timer is re-armed for what remains of the track: length "03:25:40" (205040)
                ' less position "03:20:00" (200000) leaves 5040 ms. Math.Max keeps the interval at
                ' least 1, because a Timer interval must be positive.
                Timer_CDS.Interval = Math.Max(1, MSFMilliseconds(audioCD.tracksCurrentTrackLengthInMSF) - MSFMilliseconds(audioCD.tracksCurrentTrackPositionInMSF))
                Timer_CDS.Start()
            Else
                Me.Timer3.Enabled = False
                Me.Timer3.Stop()
                Timer_CD.Enabled = False
                ' Timer_CDS stops, so the paused track's end is not signalled while the disc is
                ' paused.
                Timer_CDS.Stop()
                audioCD.cmdPauseCD()
                PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\pause_ani.gif"))
                PauseAni = True

            End If
        Else
            If AnySoundIsPlaying = True And PauseAni = False Then
                PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\pause_ani.gif"))
                SoundPlayer.PauseFile()
                PauseAni = True
            Else
                If PauseAni = True Then
                    PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\pause_out.jpg"))
                Else
                End If
                ' PlayFile stops the file first; that stop is not the end of the track, which
                ' goes on from where it was paused.
                SndPlaying = False
                SoundPlayer.PlayFile()
                SndPlaying = True
                PauseAni = False
            End If
        End If

    End Sub

    ' An "mm:ss:ff" string in milliseconds, for the CD track's end timer. Reads fixed positions, so
    ' the format must stay two digits per field: "03:25:40" gives 180000 + 25000 + 40 = 205040 ms.
    Private Function MSFMilliseconds(ByVal msf As String) As Integer
        ' The minute and second fields are multiplied as Long and converted once with CInt at the
        ' end.
        Return CInt(CLng(Microsoft.VisualBasic.Left(msf, 2)) * 60 * 1000 + CLng(Microsoft.VisualBasic.Mid(msf, 4, 2)) * 1000 + CLng(Microsoft.VisualBasic.Mid(msf, 7, 2)))
    End Function

    Private Sub PB_JBPlay_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlay.MouseEnter
        PB_JBPlay.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Play_over.jpg"))
    End Sub

    Private Sub PB_JBPlay_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlay.MouseLeave
        PB_JBPlay.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Play_out.jpg"))
    End Sub

    Private Sub PB_JBPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlay.Click
        ' The disc check runs in either mode, but only CD mode refuses to start when it returns
        ' False, playing the oops sound instead.
        Dim CdRomStat As Boolean = CBool(checkCDPlayerStatus())
        If SetPlayingFrom = True And CdRomStat = False Then
            PlaySound(PathSound & "App\oops.wav", 1)
            Exit Sub
        End If
        ' Clearing JB_Stopped lets SoundStopped advance to the next track again. Play, the source
        ' switch, Eject and the play-mode button stay locked until Stop releases them.
        JB_Stopped = False
        PB_JBStop.Enabled = True
        PB_JBCDLib.Visible = False
        PB_JBPlay.Enabled = False
        PB_JBCdEject.Visible = False
        PB_JBPlayMode.Enabled = False

        ' The Pause button's Enabled flag marks a run already started since the last Stop, which
        ' disables it. A fresh start enables it and has the engine begin at JB_PlayingIndex 0 with
        ' the same False argument SoundStopped uses, while ShiftSong passes True.
        If PB_JBPause.Enabled = True Then
            audioCD.cmdPlayCD()

            If PauseAni = True Then
                PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\pause_out.jpg"))
                PauseAni = False
            End If
        Else
            PB_JBPause.Enabled = True
            JB_PlayingIndex = 0
            JukeBoxEngine(False)
        End If
    End Sub

    ''' <summary>
    ''' JB_PlayMode 0, 1 and 2 show the Normal, Random and Continous images; any other value leaves
    ''' the image as it is.
    ''' </summary>
    Private Sub PB_JBPlayMode_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlayMode.MouseEnter
        Select Case JB_PlayMode
            Case 0
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Normal_over.jpg"))
            Case 1
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Random_over.jpg"))
            Case 2
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Continous_over.jpg"))
        End Select

    End Sub

    Private Sub PB_JBPlayMode_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlayMode.MouseLeave
        Select Case JB_PlayMode
            Case 0
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Normal_out.jpg"))
            Case 1
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Random_out.jpg"))
            Case 2
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Continous_out.jpg"))
        End Select

    End Sub

    ''' <summary>
    ''' Each click moves the mode one step, 0 Normal to 1 Random to 2 Continous and back to 0,
    ''' updating the image, Pms and the mode label. A value outside 0 to 2 becomes 255 without
    ''' changing the image or Pms. Play disables this button and Stop enables it again.
    ''' </summary>
    Private Sub PB_JBPlayMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPlayMode.Click
        Dim GetPlaingFromCD As Boolean = True


        ' Every click first pauses the library player, whatever the mode.
        Me.SoundPlayer.PauseFile()
        Select Case JB_PlayMode
            Case 0
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Random_out.jpg"))
                ' JB_RandomPlay is flipped, not set, each time the cycle enters Random, and no
                ' other case here changes it.
                If JB_RandomPlay = True Then
                    JB_RandomPlay = False
                Else
                    JB_RandomPlay = True
                End If
                JB_PlayMode = 1
                Pms = "Random"
            Case 1
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Continous_out.jpg"))
                JB_PlayMode = 2
                Pms = "Continous"
            Case 2
                PB_JBPlayMode.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Normal_out.jpg"))
                If SetPlayingFrom = False Then

                    ' Leaving Continous on the library sets AutoRepeat on an open file, or calls
                    ' PlayFileRange(1, 1) when no file is open.
                    If SoundPlayer.isFileOpen = True Then
                        SoundPlayer.AutoRepeat = True
                    Else
                        SoundPlayer.PlayFileRange(1, 1)
                    End If
                Else
                    If CBool(SetPlayingFrom = GetPlaingFromCD) Then
                        ' On CD, JB_PlayingIndex takes the disc's current track number while it
                        ' plays, or 0 when it does not.
                        If audioCD.chkIsCDDiskPlaying = True Then
                            JB_PlayingIndex = audioCD.tracksGetTheCurrentTrackNumber
                        Else
                            JB_PlayingIndex = 0
                        End If
                    Else
                    End If
                End If
                JB_PlayMode = 0
                Pms = "Normal"
            Case Else
                JB_PlayMode = 255
        End Select
        ' JB_ModeChanged flips on each click, so it is True after an odd number of clicks.
        If JB_ModeChanged = False Then
            JB_ModeChanged = True
        Else
            JB_ModeChanged = False
        End If
        Me.LB_PlayingMode.Text = Pms
        PlaySound(PathSound & "App\SwitchOn.wav", 1)
    End Sub

    Private Sub PB_JBPrevious_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPrevious.MouseEnter
        PB_JBPrevious.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\previous_over.jpg"))
    End Sub

    Private Sub PB_JBPrevious_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPrevious.MouseLeave
        PB_JBPrevious.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Previous_out.jpg"))
    End Sub

    Private Sub PB_JBPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBPrevious.Click
        ShiftSong(2)
    End Sub

    Private Sub PB_JBStop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBStop.MouseEnter
        PB_JBStop.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\stop_over.jpg"))
    End Sub

    Private Sub PB_JBStop_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBStop.MouseLeave
        PB_JBStop.Image = Image.FromFile(ImageFile(PathImages & "Buttons\JukeBox\Stop_out.jpg"))
    End Sub

    ''' <summary>
    ''' Releases what Play locked, stops both sources and Timer3, returns JB_PlayingIndex to 0 and
    ''' clears any paused state; ShowHideTrackInfo(False) then also stops Timer_CD and Timer_CDS.
    ''' Disabling Pause marks that the next Play is a fresh start.
    ''' </summary>
    Private Sub PB_JBStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBStop.Click
        PB_JBPause.Enabled = False
        PB_JBPlay.Enabled = True
        PB_JBCDLib.Visible = True
        PB_JBCdEject.Visible = True
        PB_JBPlayMode.Enabled = True
        Me.Timer3.Enabled = False
        Me.Timer3.Stop()
        ' JB_Stopped is set before the player is stopped and closed, so a SoundStopped raised by
        ' them finds it True and queues no next track.
        JB_Stopped = True
        JB_PlayingIndex = 0
        audioCD.cmdStopCD()
        Me.SoundPlayer.StopFile()
        Me.SoundPlayer.CloseFile()
        AnySoundIsPlaying = False
        If PauseAni = True Then
            PB_JBPause.Image = Image.FromFile(ImageFile(PathImages & "BUttons\jukebox\Pause_out.jpg"))
            PauseAni = False
        End If
        ShowHideTrackInfo(False)
        PlaySound(PathSound & "App\SwitchOff.wav", 1)
    End Sub

    ''' <summary>
    ''' Showing the panel turns the jukebox on, checks the drive, shows the track labels and lists
    ''' the Music folder, whatever SetPlayingFrom holds. Hiding it only clears the list.
    ''' </summary>
    Private Sub Panel_JukeBox_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_JukeBox.VisibleChanged
        If Me.Panel_JukeBox.Visible = True Then
            JB_OnOff = True
            PB_JBOnOff.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\OnoffOn_over.jpg"))
            checkCDPlayerStatus()
            PB_JBPlay.Enabled = True
            ShowHideTrackInfo(True)
            JukeBoxLoader(False)
        Else
            Me.ListView2.Items.Clear()
        End If

    End Sub

    Private Sub PB_JBOnOff_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBOnOff.MouseEnter
        ' The on/off image changes on hover only while the jukebox is on.
        If JB_OnOff = True Then
            PB_JBOnOff.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\OnOffOff_over.jpg"))
        End If

    End Sub

    Private Sub PB_JBOnOff_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBOnOff.MouseLeave
        If JB_OnOff = True Then
            PB_JBOnOff.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\OnOffOn_over.jpg"))
        End If
    End Sub

    ''' <summary>
    ''' Only an on jukebox reacts. Hiding the panel fires VisibleChanged, which clears the list; the
    ''' lyric, delay and photo timers and the main play button are turned back on, and
    ''' MediaDisplayMode is set to False.
    ''' </summary>
    Private Sub PB_JBOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBOnOff.Click
        If JB_OnOff = True Then
            JB_OnOff = False
            Panel_JukeBox.Visible = False
            Timer_Lyrics.Enabled = True
            Timer_Delay.Enabled = True
            Timer_Photo.Enabled = True
            MediaDisplayMode = False
            PB_PlayButton.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Works only when no disc is playing: it points audioCD at the first CD drive, starts the
    ''' audio device there, and on an audio disc records the track count, seeks to the start, shows
    ''' Eject and returns True. It returns False when there is no audio disc and after the
    ''' not-a-CD-drive message, and also when a disc is already playing, since the function value is
    ''' then left unset.
    ''' </summary>
    Private Function checkCDPlayerStatus() As Boolean
        If audioCD.chkIsCDDiskPlaying = False Then

            ' If there was no disc in the player, then the selected CDDrive variable will still be null.
            ' Lets set the selected drive on the first CD drive letter found.

            audioCD.devicesSelectedCDDrive = GetFirstCdRomDriveLetter()

            ' Before doing anything attempt to start the CDAPI with the currently selected CDDrive.

            ' Send the selected CD Drive letter to the CD API to Initialize it to that CD Drive.
            If audioCD.chkIsDriveCDDrive(audioCD.devicesSelectedCDDrive) = True Then
                ' If we get this far then the selected device is a CD drive, so start the CD audio device on it.
                audioCD.cmdStartCDAudioDevice(audioCD.devicesSelectedCDDrive)
            Else
                ' The selected device is not a CD device.
                ' Thus   "The specified drive letter is Not reported to be a CD Drive."
                MessageBox.Show("The specified drive letter is Not reported to be a CD Drive. Please try selecting another drive letter.", " Not a CD Drive!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            If CBool(audioCD.chkIsAudioCDDiskInDrive = True) Then
                ' Set the total tracks to play.

                CDNumberTracks = audioCD.tracksGetTheTotalNumberOfTracks
                CDCurrentTrack = 0  ' Set this to the beginning.
                ' Put the Tray Head to Track 0 to start playing the disk.
                audioCD.cmdSeekToBeginningOfCD()
                Me.PB_JBCdEject.Visible = True
                ' Assigning the function name sets the result without leaving, so the library
                ' check and label updates below still run; the no-disc branch returns before
                ' reaching them.
                checkCDPlayerStatus = True
            Else
                Me.PB_JBCdEject.Visible = False
                PB_JBPlay.Enabled = True
                Return False
            End If
            'Determine if there Music Library has files in it

            Dim FileList As String() = System.IO.Directory.GetFiles(PathSound & "Music\")

            ' Return an integer that contains how many files in the library.
            Dim tt As Integer = FileList.GetUpperBound(0)
            ' tt is the file count minus one, so an empty Music folder disables the library button.
            If tt < 0 Then
                LibraryState = False
                PB_JBCDLib.Enabled = False
            Else
                LibraryState = True
                PB_JBCDLib.Enabled = True
            End If
            ' Track labels are shown only when an audio disc is in the drive, and the volume label
            ' shows MasterVolume.
            ShowHideTrackInfo(CBool(audioCD.chkIsAudioCDDiskInDrive))
            Cursor.Current = Cursors.WaitCursor
            Me.LB_MasterVolume.Text = MasterVolume.ToString
        End If

    End Function

    ''' <summary>
    ''' EjectStatus toggles the tray. Opening stops Timer3 and the disc, hides the track labels and
    ''' sets JB_Stopped, so no next library track is queued. Closing shows the labels, restarts
    ''' Timer3 and rechecks the drive, which seeks a new disc to its start.
    ''' </summary>
    Private Sub PB_JBCdEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdEject.Click
        If EjectStatus = False Then
            Me.Timer3.Enabled = False
            Me.Timer3.Stop()
            audioCD.cmdStopCD()
            audioCD.cmdOpenCDTrayDoor()
            ShowHideTrackInfo(False)
            EjectStatus = True
            JB_Stopped = EjectStatus
        Else
            audioCD.cmdCloseCDTrayDoor()
            ShowHideTrackInfo(True)
            EjectStatus = False
            Me.Timer3.Enabled = True
            Me.Timer3.Start()
            checkCDPlayerStatus()
        End If

    End Sub

    Private Sub PB_JBCdEject_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdEject.MouseEnter
        PB_JBCdEject.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\Eject_over.jpg"))
    End Sub

    Private Sub PB_JBCdEject_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdEject.MouseLeave
        PB_JBCdEject.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\Eject_out.jpg"))
    End Sub

    Private Sub PB_JBCdList_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdList.MouseEnter
        ' The animated playing image shows on hover while a disc plays or a library file is open.
        If audioCD.chkIsCDDiskPlaying = True Or SoundPlayer.isFileOpen = True Then
            PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages & "Buttons\jukebox\Cd_Playing.gif"))
        Else
            PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\CD_IN_over.jpg"))
        End If

    End Sub

    Private Sub PB_JBCdList_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdList.MouseLeave
        If audioCD.chkIsCDDiskPlaying = True Or SoundPlayer.isFileOpen = True Then
            PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages & "Buttons\jukebox\Cd_playing.gif"))
        Else
            PB_JBCdList.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\CD_In_out.jpg"))
        End If

    End Sub

    Private Sub PB_JBCDLib_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCDLib.MouseEnter
        PB_JBCDLib.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\cdlib_over.jpg"))
    End Sub

    Private Sub PB_JBCDLib_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCDLib.MouseLeave
        PB_JBCDLib.Image = Image.FromFile(ImageFile(PathImages & "buttons\jukebox\cdlib_out.jpg"))
    End Sub

    ''' <summary>
    ''' Flips SetPlayingFrom between CD (True) and library (False), relabels column 1 and recolours
    ''' the list, then resets the position to 1 and the track info and lists the new source. Track
    ''' labels show only for CD; switching to the library also stops Timer3 and, through
    ''' ShowHideTrackInfo(False), the CD timers.
    ''' </summary>
    Private Sub PB_JBCDLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCDLib.Click
        Dim GetLib As String = Nothing
        If SetPlayingFrom = True Then
            SetPlayingFrom = False
            GetLib = "Library"
            Me.ListView2.Columns(1).Text = "Songs in " & GetLib
            ListView2.BackColor = Color.DarkKhaki
            Me.Timer3.Enabled = False
            Me.Timer3.Stop()
        Else
            SetPlayingFrom = True
            GetLib = "CD"
            ' The drive is checked before the CD list is built, so the selected drive is set when
            ' JukeBoxLoader reads its files.
            checkCDPlayerStatus()

            Me.ListView2.Columns(1).Text = "Songs in " & GetLib
            ListView2.BackColor = Color.Khaki
        End If

        JB_PlayingIndex = 1
        resetTrackInfo()
        ShowHideTrackInfo(SetPlayingFrom)
        JukeBoxLoader(SetPlayingFrom)
        PlaySound(PathSound & "App\tick4.wav", 1)
        Me.LB_SwitchMode.Text = GetLib

    End Sub

    ''' <summary>
    ''' Controls.Add moves Panel_Tracks into Panel_JukeBox, so the location is in the jukebox
    ''' panel's coordinates. The panel stays in front of the list until PB_TrackPanel_Click hides
    ''' it.
    ''' </summary>
    Private Sub PB_JBCdList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_JBCdList.Click
        Panel_JukeBox.Controls.Add(Panel_Tracks)
        Panel_Tracks.Location = New Point(6, 342)
        Panel_Tracks.BringToFront()
        Panel_Tracks.Visible = True
    End Sub

    Private Sub PB_TrackPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_TrackPanel.Click
        Panel_Tracks.Visible = False
    End Sub

End Class

End Namespace
