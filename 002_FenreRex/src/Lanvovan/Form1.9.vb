' Runs the lyric-entry panel, the display options, printing, a folder copy routine and a folder
' watcher for the main form, with state shared through form fields. Recording opens an MCI wave
' device under the alias "capture". Record, Pause and Stop all address that alias, and Stop saves
' the clip as a .wav named after the lyric title. Lyrics are written to the OleDb Lyrics table
' with positional "?" parameters, and the poet list is refilled from that table whenever the panel
' appears. For the watcher, SetWatcherFilter builds the type patterns and Watcher starts a
' FileSystemWatcher whose handlers pass each event to ShowAlert. ShowAlert queues matching events
' in WatcherBag, and Timer_Watcher and the Alerts button display them one at a time.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing.Printing
Imports System.Math
Imports System.IO

Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts a voice recording for the current lyric title. The title becomes the file name that
    ''' PB_StopButton_Click later saves under My-Sounds, so a title is required before any MCI
    ''' command is sent.
    ''' </summary>
    Private Sub PB_RecordButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_RecordButton.Click
        Dim I As Long
        Dim S1, S2 As String
        Dim VoiceFileName As String

        ' With no title nothing is opened or deleted: the user is warned, a sound plays and the
        ' handler returns.
        If TBX_LyricTitle.Text = "" Then
            MsgBox("Before you save the recorded voice enter the lyrics title!", MsgBoxStyle.Information)
            S1 = PathSound & "App\3bells.wav"
            PlaySound(S1, 1)
            Exit Sub
        End If

        Recording = True
        PB_RecordButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_record_ani.gif"))


        VoiceFileName = TBX_LyricTitle.Text

        Timer4.Enabled = True
        Timer4.Start()

        ' A clip saved earlier under the same title is deleted first, so Stop's save replaces it
        ' rather than meeting an old file.
        If System.IO.File.Exists(PathSound & "My-Sounds\" & VoiceFileName & ".wav") = True Then
            Kill(PathSound & "My-Sounds\" & VoiceFileName & ".wav")
        End If

        ' RS is a 128-character buffer for MCI return text; its size matches the 128 length passed
        ' with it in the commands below.
        RS = Space(128)

        ' The three "set capture" commands request 16-bit samples, two channels and 44100 samples
        ' per second. They are sent with a zero-length return buffer, so no reply text is read.
        S1 = "set capture bitspersample 16"
        S2 = 0
        I = mciSendString(S1, S2, 0, 0)


        S2 = "set capture channels 2"
        S1 = 0
        I = mciSendString(S2, S1, 0, 0)


        S2 = "set capture samplespersec 44100"
        S1 = 0
        I = mciSendString(S2, S1, 0, 0)


        ' The new waveaudio device is opened under the alias "capture", and every later record,
        ' pause, stop, save and close command names that alias.
        S2 = "open new type waveaudio alias capture"
        mciSendString(S2, RS, 128, CB)


        S2 = "record capture"
        S1 = 1024
        mciSendString(S2, S1, 1024, CB)


        ' Playback is blocked while recording, and Pause and Stop become available.
        PB_APlayButton.Enabled = False
        PB_PauseButton.Enabled = True
        PB_StopButton.Enabled = True

    End Sub
    ''' <summary>
    ''' Ends recording or playback: it clears the three state flags, restores the button images and
    ''' then finishes the MCI device. The order is stop, save, close, because the save needs the
    ''' device still open with its captured audio.
    ''' </summary>
    Private Sub PB_StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_StopButton.Click
        Dim S1 As String

        Playing = False
        Recording = False
        Paused = False
        PB_RecordButton.Enabled = True

        PB_RecordButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_record_out.jpg"))
        PB_PauseButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_pause_out.jpg"))
        PB_APlayButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_play_out.jpg"))

        RS = Space(128)


        S1 = "stop capture"
        mciSendString(S1, RS, 128, CB)
        ' The target path is wrapped in double quotes (Chr(34)) so that spaces in the folder or
        ' the title stay inside one MCI argument.
        S1 = "save capture " & Chr(34) & PathSound & "My-Sounds\" & TBX_LyricTitle.Text & ".wav" & Chr(34)
        mciSendString(S1, RS, 128, CB)
        S1 = "close capture"
        mciSendString(S1, RS, 128, CB)

        Timer4.Enabled = False
        Timer4.Stop()

        PB_APlayButton.Enabled = True
        S1 = PathSound & "App\ding.wav"
        PlaySound(S1, 1)
        ' VoiceRecorded marks that a clip now exists for this title; PB_AddRecordButton_Click
        ' resets it after a new lyric is added.
        VoiceRecorded = True
    End Sub
    ''' <summary>
    ''' Toggles between pausing and resuming the capture device. The Enabled state of the Record
    ''' button is the toggle: enabled means capture is running, so it is paused and Record is
    ''' disabled. Disabled means it was paused, so "record capture" resumes it and Record is enabled
    ''' again. Paused is set True either way.
    ''' </summary>
    Private Sub PB_PauseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_PauseButton.Click
        Dim S1 As String

        Paused = True

        PB_RecordButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_record_out.jpg"))
        PB_PauseButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_pause_ani.gif"))
        RS = Space(128)
        If PB_RecordButton.Enabled = True Then
            S1 = "pause capture"
            mciSendString(S1, RS, 128, CB)

            PB_RecordButton.Enabled = False
        Else
            S1 = "record capture"
            mciSendString(S1, RS, 128, CB)

            PB_RecordButton.Enabled = True
        End If

        PB_APlayButton.Enabled = False

    End Sub
    ''' <summary>
    ''' Saves the lyric form to the Lyrics table. DeleteModify chooses between adding a row and
    ''' updating the row being edited. OleDb "?" parameters are matched by position, not name, so
    ''' SQLValues must be filled in exactly the order the placeholders appear in SQL.
    ''' </summary>
    Private Sub PB_AddRecordButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AddRecordButton.Click
        Dim SQL, PN As String
        Dim dCnn As OleDbConnection
        Dim dCmd As OleDbCommand
        Dim S1 As String
        Dim SQLValues As New List(Of String)


        ' The combo's placeholder prompt counts as empty, so a poet must be typed or picked.
        If TBX_LyricTitle.Text = "" Or TBX_Lyric.Text = "" Or CMB_PoetName.Text = "Add or select poet name" Or CMB_PoetName.Text = "" Then
            MsgBox("The fields shouldn't be empty!", MsgBoxStyle.Information)
            Exit Sub
        End If

        SQL = Nothing
        PN = Nothing

        If DeleteModify = False Then
            SQL = "INSERT INTO Lyrics (PoetName, DateLyric, Title, Lyric)"
            SQL = SQL & " VALUES ("
            ' With Option Strict Off, an unselected item (Nothing) compares equal to "", so the
            ' typed text is used. Otherwise the picked list item is used.
            If CMB_PoetName.SelectedItem = "" Then
                PN = CMB_PoetName.Text
            Else
                PN = CMB_PoetName.SelectedItem
            End If
            SQL = SQL & "?,"
            SQLValues.Add(PN)
            SQL = SQL & "?,"
            ' The date is stored as text produced by CStr, so its format follows the current
            ' culture settings.
            SQLValues.Add(CStr(DateTimePicker1.Value))
            SQL = SQL & "?,"
            SQLValues.Add(TBX_LyricTitle.Text)
            SQL = SQL & "?);"
            SQLValues.Add(TBX_Lyric.Text)
        Else
            If DeleteModify = True Then
                ' UPDATE placeholder order is Title, DateLyric, Lyric, PoetName, then the WHERE
                ' title, and the five values below are added in that same order.
                SQL = "UPDATE Lyrics SET "
                SQL = SQL & "Title=?,"
                SQLValues.Add(TBX_LyricTitle.Text)
                SQL = SQL & "DateLyric=?,"
                SQLValues.Add(CStr(DateTimePicker1.Value))
                SQL = SQL & "Lyric=?,"
                SQLValues.Add(TBX_Lyric.Text)
                If CMB_PoetName.SelectedItem = "" Then
                    PN = CMB_PoetName.Text
                Else
                    PN = CMB_PoetName.SelectedItem
                End If
                SQL = SQL & "PoetName=?"
                SQLValues.Add(PN)
                SQL = SQL & " WHERE  Title =?;"
                ' The WHERE uses SetSelectedTitle, the title the row had when selected, so an
                ' edited title can still locate its row. Every row carrying that old title is
                ' updated.
                SQLValues.Add(SetSelectedTitle)
            End If
        End If

        dCnn = New OleDbConnection(ConnStr)
        dCmd = New OleDbCommand(SQL, dCnn)
        For Each V As String In SQLValues
            ' A Nothing value is sent as an empty string.
            dCmd.Parameters.AddWithValue("?", If(V, ""))
        Next
        dCmd.CommandText = SQL
        dCnn.Open()
        dCmd.ExecuteNonQuery()
        dCnn.Close()

        S1 = PathSound & "App\ding.wav"
        PlaySound(S1, 1)

        ' After an edit the I/O panel closes. After an add the fields are cleared for the next
        ' entry, and the recorded-voice flag is reset.
        If DeleteModify = True Then
            Panel_IO.Visible = False
        Else
            CMB_PoetName.Text = Nothing
            TBX_Lyric.Text = Nothing
            TBX_LyricTitle.Text = Nothing
            VoiceRecorded = False

        End If
    End Sub
    ''' <summary>
    ''' When the add-lyric panel appears, every Lyrics row is read and the value in column index 5
    ''' is added to the poet combo unless already listed. When the panel hides, the input fields are
    ''' cleared. Column 5 is taken by position from SELECT *, so it depends on the table's column
    ''' order.
    ''' </summary>
    Private Sub Panel_AddLyric_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_AddLyric.VisibleChanged

        Dim SQL, P As String
        Dim dCnn As OleDbConnection
        Dim dCmd As OleDbCommand
        Dim dR1 As OleDbDataReader
        Dim I, APtr, P2 As Integer
        Dim PoetExists As Boolean


        If Panel_AddLyric.Visible = True Then
            SQL = "SELECT * FROM Lyrics"
            dCnn = New OleDbConnection(ConnStr)
            dCmd = New OleDbCommand(SQL, dCnn)
            dCmd.CommandText = SQL
            dCnn.Open()
            dR1 = dCmd.ExecuteReader(CommandBehavior.CloseConnection)
            I = 0
            P2 = CMB_PoetName.Items.Count
            PoetExists = False

            APtr = 0
            While dR1.Read
                P = dR1.GetValue(5).ToString
                If CMB_PoetName.Items.Count > 0 Then
                    ' FindStringExact searches the whole list and ignores case, so the first pass
                    ' decides the result. For example, rows with poets A, B, a on an empty list
                    ' add A and B, and the third row matches A.
                    For I = 0 To P2 - 1
                        APtr = CMB_PoetName.FindStringExact(P)
                        If APtr > -1 Then
                            PoetExists = True
                            Exit For
                        Else
                            PoetExists = False
                        End If
                    Next
                End If

                ' On the first row of an empty list PoetExists is still False, so that name is
                ' added. P2 is refreshed so later rows see the grown list.
                If Not PoetExists Then
                    CMB_PoetName.Items.Add(P)
                    P2 = CMB_PoetName.Items.Count
                End If
            End While
            dCnn.Close()
        Else
            TBX_LyricTitle.Text = Nothing
            TBX_Lyric.Text = Nothing
            CMB_PoetName.Text = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Plays the clip saved for the current title. Playing keeps the animated button image from
    ''' being replaced by the hover handlers until Stop clears the flag.
    ''' </summary>
    Private Sub PB_APlayButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_APlayButton.Click

        PB_APlayButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addl_play_ani.gif"))
        Playing = True
        Dim S1 As String = PathSound & "My-Sounds\" & TBX_LyricTitle.Text & ".wav"
        If System.IO.File.Exists(S1) Then
            PlaySound(S1, 1)
        Else
            MsgBox("Error! no sound file!")
        End If
    End Sub
    ''' <summary>
    ''' While Playing is set, hover changes neither the image nor plays the tick, so the play
    ''' animation stays visible.
    ''' </summary>
    Private Sub PB_APlayButton_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_APlayButton.MouseEnter
        If Playing = True Then Exit Sub
        PB_APlayButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_Play_over.jpg"))
        Dim S1 As String = PathSound & "App\tick4.wav"
        PlaySound(S1, 1)
    End Sub
    Private Sub PB_APlayButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_APlayButton.MouseLeave
        If Playing = True Then Exit Sub
        PB_APlayButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\addL_Play_out.jpg"))
        Dim S1 As String = PathSound & "App\tick4.wav"
        PlaySound(S1, 1)

    End Sub
    ''' <summary>
    ''' The photo counter label simply follows the checkbox.
    ''' </summary>
    Private Sub CB_ShowPhotoCounter_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_ShowPhotoCounter.CheckStateChanged
        LB_PhotoCounter.Visible = CB_ShowPhotoCounter.Checked

    End Sub
    ''' <summary>
    ''' Animation starts only when photos exist (PhotoCnt &gt; 0). DisplayPhoto is called at once so
    ''' the first photo appears without waiting for a timer tick. Otherwise the timer stops and the
    ''' background photo is removed.
    ''' </summary>
    Private Sub CB_PhotographAnimation_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_PhotographAnimation.CheckStateChanged
        If CB_PhotographAnimation.Checked = True And PhotoCnt > 0 Then
            Timer_Photo.Enabled = True
            Timer_Photo.Start()
            DisplayPhoto()
        Else
            Timer_Photo.Enabled = False
            Timer_Photo.Stop()
            Panel_Child.BackgroundImage = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Floating lyrics run on Timer_Lyrics and show Label2. The lyric buttons are hidden while
    ''' floating and shown again when it is turned off.
    ''' </summary>
    Private Sub CB_LyricsFloating_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_LyricsFloating.CheckStateChanged

        If CB_LyricsFloating.Checked Then
            Timer_Lyrics.Enabled = True
            Timer_Lyrics.Start()
            Label2.Visible = True
            showlyricsbutton(False)
        Else
            Timer_Lyrics.Enabled = False
            Timer_Lyrics.Stop()
            Label2.Visible = False
            showlyricsbutton(True)
        End If
    End Sub
    ''' <summary>
    ''' The dialog is bound to pdoc so the chosen printer settings apply to it. Nothing prints
    ''' unless the user confirms with OK.
    ''' </summary>
    Private Sub PB_PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_PrintButton.Click
        'Printing Lyrics
        Dim PrintDialog1 As New PrintDialog
        PrintDialog1.Document = pdoc
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            pdoc.Print()
        End If
    End Sub

    Private Sub PB_AboutButton_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AboutButton.MouseEnter
        PB_AboutButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\AddL_About_over.jpg"))
        Dim S1 As String = PathSound & "App\tick4.wav"
        PlaySound(S1, 1)
    End Sub
    Private Sub PB_AboutButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AboutButton.MouseLeave
        PB_AboutButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\AddL_About_out.jpg"))
        Dim S1 As String = PathSound & "App\tick4.wav"
        PlaySound(S1, 1)

    End Sub
    ''' <summary>
    ''' Shows the About panel with help.htm from the Database folder under the application's startup
    ''' path, in a browser placed at a fixed spot and size.
    ''' </summary>
    Private Sub PB_AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AboutButton.Click
        ShowPanelIO("About")
        WebBrowser1.Location = New System.Drawing.Point(20, 225)
        WebBrowser1.Size = New Drawing.Size(325, 202)
        WebBrowser1.BringToFront()
        WebBrowser1.Navigate(Application.StartupPath & "\Database\help.htm")
        WebBrowser1.Visible = True


    End Sub
    ''' <summary>
    ''' Counts lines by finding each vbCr, stores the count in LinesInLyric and returns lines times
    ''' the delay in seconds. Counting starts at one, so text with no vbCr, or empty text, counts as
    ''' one line. Example: "a" &amp; vbCr &amp; "b" counts 1, finds vbCr at 2 and counts 2, then
    ''' finds none, giving 2. With Interval 1500 it returns 2 * 1.5 = 3, and the Double is converted
    ''' to Integer because Option Strict is off.
    ''' </summary>
    Public Function CountLinesSetSpeed(ByVal GetLyric As String) As Integer
        LinesInLyric = 0
        Dim Pos As Integer = 1
        Do Until Pos = 0
            LinesInLyric += 1
            Pos = InStr(Pos + 1, GetLyric, vbCr)

        Loop
        'lyrics timer = lines * (time delay /1000)
        Return (LinesInLyric) * (Timer_Delay.Interval / 1000)
    End Function
    ''' <summary>
    ''' Counts rows by reading the whole table one row at a time; an empty table returns 0.
    ''' </summary>
    Function TotalRecords() As Integer
        'get the number of lyrics 
        Dim SQL As String
        Dim dCnn As OleDbConnection
        Dim dCmd As OleDbCommand
        Dim dR1 As OleDbDataReader
        Dim Dum As Integer


        SQL = "SELECT * FROM Lyrics "
        dCnn = New OleDbConnection(ConnStr)
        dCmd = New OleDbCommand(SQL, dCnn)
        Dum = 0
        dCmd.CommandText = SQL
        dCnn.Open()
        dR1 = dCmd.ExecuteReader(CommandBehavior.CloseConnection)
        While dR1.Read
            Dum = Dum + 1
        End While
        dCnn.Close()
        Return Dum
    End Function
    ''' <summary>
    ''' Clicking the background image minimizes the form; PB_Alpha below does the same.
    ''' </summary>
    Private Sub PB_Background_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Background.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub PB_Alpha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Alpha.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Pointing at the floating lyric pauses the delay and photo timers, and leaving re-enables
    ''' both.
    ''' </summary>
    Private Sub Label2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.MouseEnter
        Timer_Delay.Enabled = False
        Timer_Photo.Enabled = False
    End Sub
    Private Sub Label2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.MouseLeave
        Timer_Delay.Enabled = True
        Timer_Photo.Enabled = True
    End Sub
    ''' <summary>
    ''' A right-click toggles Label2 between black and SelectedFontColor. ToggleColor is Static, so
    ''' it persists between clicks and starts False, making the first right-click black. RightButton
    ''' stays True only until MouseUp.
    ''' </summary>
    Private Sub Label2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown
        Static ToggleColor As Boolean
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RightButton = True
            If ToggleColor = True Then
                Label2.ForeColor = SelectedFontColor
                ToggleColor = False
            Else
                Label2.ForeColor = Color.Black
                ToggleColor = True
            End If
        Else
            RightButton = False
        End If
    End Sub
    Private Sub Label2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseUp
        RightButton = False
    End Sub
    ''' <summary>
    ''' The context menu opens at the click point, measured relative to LB_ShowLyric.
    ''' </summary>
    Private Sub LB_ShowLyric_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LB_ShowLyric.MouseDown
        Dim po As New Point(e.X, e.Y)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RightButton = True
            ContextMenu1.Show(LB_ShowLyric, po)
        End If

    End Sub
    Private Sub LB_ShowLyric_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LB_ShowLyric.MouseUp
        RightButton = False
    End Sub

    ''' <summary>
    ''' Copies the displayed lyric text to the clipboard and confirms with a sound.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim S1 As String
        System.Windows.Forms.Clipboard.SetDataObject(LB_ShowLyric.Text)
        S1 = PathSound & "App\ding.wav"
        PlaySound(S1, 1)
    End Sub
    ''' <summary>
    ''' Color and font are applied only when the dialog returns OK; a cancel leaves the lyric
    ''' unchanged.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        'Define font dialog 
        Dim F As DialogResult

        FontDialog1.ShowColor = True
        FontDialog1.ShowEffects = True

        F = FontDialog1.ShowDialog()

        If F = Windows.Forms.DialogResult.OK Then
            LB_ShowLyric.ForeColor = FontDialog1.Color
            LB_ShowLyric.Font = FontDialog1.Font
        End If
    End Sub
    ''' <summary>
    ''' Doubles or halves the zoom panel and lyric widths, with EnlargedView recording which one is
    ''' current. Halving right after a doubling gives back the exact width, for example 301 to 602
    ''' and back to 301. The Double from "/" is converted back to Integer because Option Strict is
    ''' off.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'Enlarge the view to full size
        Dim X, Y As Integer
        X = Panel_ZoomedLyric.Width
        Y = LB_ShowLyric.Width

        If Not EnlargedView Then
            Panel_ZoomedLyric.Width = X * 2
            LB_ShowLyric.Width = Y * 2
            MenuItem1.Text = "Minimize View"
            MenuItem1.Checked = False
            EnlargedView = True
        Else
            Panel_ZoomedLyric.Width = X / 2
            LB_ShowLyric.Width = Y / 2
            MenuItem1.Text = "Enlarge View"
            MenuItem1.Checked = True
            EnlargedView = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the transfer panel inside Panel_IO; its height is then matched to Panel_IO's.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ShowPanelIO("Transfer")
        Panel_Transfer.Size = New Size(343, 406)
        Panel_Transfer.Height = Panel_IO.Height
        Panel_Transfer.Location = New Point(0, 0)
        Panel_Transfer.Visible = True
    End Sub
    ''' <summary>
    ''' Copies the top-level files of SourceDirectory into TargetDirectory, overwriting files with
    ''' the same name; subfolders are not copied. A missing source returns without copying or sound.
    ''' A missing target is created, and only then is its name added to the animation categories.
    ''' </summary>
    Sub CopyDirectory(ByVal SourceDirectory As String, ByVal TargetDirectory As String, ByVal GetAlbumeName As String)

        Dim dir = New System.IO.DirectoryInfo(SourceDirectory)
        Dim M, N As String
        Dim I As Integer
        Dim files As IO.FileInfo()
        Dim folder = New System.IO.DirectoryInfo(TargetDirectory)
        M = Nothing


        If Not dir.Exists Then Exit Sub
        If Not folder.Exists Then
            folder.Create()
            CMB_AnimationCategory.Items.Add(folder.Name)
        End If

        files = dir.GetFiles()
        Dim X, T, S, C, R, Z, Z2 As String
        Dim M2, NewFilePrefix, NewName As String

        NewFilePrefix = Nothing
        NewName = Nothing
        For I = 0 To files.Length - 1
            T = Today.Day
            S = T.ToString
            T = Today.Month
            N = T.ToString
            T = Today.Year
            Z = T.ToString
            C = Hour(Now).ToString
            X = Minute(Now).ToString
            R = Second(Now).ToString
            Z2 = I.ToString

            ' The suffix is the last four characters of this file's name, its extension with the dot.
            M2 = Strings.Right(files(I).Name, 4)
            NewFilePrefix = "_" & S & N & Z & C & X & R & Z2 & M2

            ' Without auto-rename, an album name gives "album_index" with no extension added,
            ' while no album name keeps the original file name.
            If GetAlbumeName <> "" Then
                M = GetAlbumeName & "_" & I.ToString
            Else
                M = files(I).Name
            End If


            ' With auto-rename, the base is the album name, or the target folder's name when none
            ' is given. For example, base "Trip", index 3 and file "x.jpg" give "Trip_" plus the
            ' stamp digits, then "3.jpg".
            If CB_AutoRename.Checked = True Then
                If GetAlbumeName <> "" Then
                    NewName = GetAlbumeName & NewFilePrefix
                Else
                    NewName = folder.Name & NewFilePrefix
                End If

                System.IO.File.Copy(files(I).FullName, folder.FullName & "\\" & NewName, True)
            Else
                System.IO.File.Copy(files(I).FullName, folder.FullName & "\\" & M, True)
            End If


        Next
        dir = Nothing
        folder = Nothing
        Dim S1 As String = PathSound & "App\3bells.wav"
        PlaySound(S1, 1)


    End Sub
    ''' <summary>
    ''' Starts watching the folder named in BT_OSPath when the watcher box is checked, and otherwise
    ''' does nothing. It is called at load, when the box is checked and after a folder is picked;
    ''' each call re-points the same MyWatcher and restarts the alert timer.
    ''' </summary>
    Public Sub Watcher()
        Static Started As Boolean
        Dim S1 As String

        'check if the user wants to activate watcher alerts
        If Not CB_Watcher.Checked Then
            Exit Sub
        End If

        PB_ExitButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\Watcher_ani.gif"))

        'Assigning a new watcher events
        MyWatcher.Path = BT_OSPath.Text.Replace("\"c, Path.DirectorySeparatorChar)
        ' The alerts are counted and stored on the form's thread, one at a time.
        MyWatcher.SynchronizingObject = Me

        ' FileSystemWatcher takes one pattern: the chosen types (WatcherFilter, "*.exe|*.txt|") are
        ' matched in ShowAlert.
        MyWatcher.Filter = "*.*"
        MyWatcher.IncludeSubdirectories = False
        ' Events fire for file name, size and last-write changes only, and only in that folder
        ' because subdirectories are excluded.
        MyWatcher.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.Size Or NotifyFilters.LastWrite
        ' The four handlers are attached by the first call only: a later call (a folder chosen,
        ' the box checked again) watches the chosen folder without reporting each event twice.
        MyWatcher.EnableRaisingEvents = True

        'Watcher Listerner
        If Not Started Then
            AddHandler MyWatcher.Changed, AddressOf OnChanged
            AddHandler MyWatcher.Created, AddressOf OnChanged
            AddHandler MyWatcher.Deleted, AddressOf OnChanged
            AddHandler MyWatcher.Renamed, AddressOf OnRenamed
            Started = True
        End If

        'Enable Watcher and Display Alert Timers
        Timer_Watcher.Enabled = True
        Timer_Watcher.Start()
        S1 = PathSound & "App\3bells.wav"
        PlaySound(S1, 0)

    End Sub
    ''' <summary>
    ''' Converts the change type to a word and records the path in the shared FullPath, which
    ''' ShowAlert also writes into the alert record.
    ''' </summary>
    Public Sub OnChanged(ByVal source As Object, ByVal e As FileSystemEventArgs)

        'Watcher Changes Detector
        Dim W As String = "ZENTEVEL Player System Watch Alert!" & vbCrLf & vbCrLf

        Select Case e.ChangeType
            Case WatcherChangeTypes.Changed
                WatcherActionType = "Changed"
            Case WatcherChangeTypes.Created
                WatcherActionType = "Created"
            Case WatcherChangeTypes.Deleted
                WatcherActionType = "Deleted"
            Case WatcherChangeTypes.Renamed
                WatcherActionType = "Renamed"
        End Select

        FullPath = e.FullPath


        ShowAlert(WatcherActionType, FullPath)

    End Sub
    ''' <summary>
    ''' Keeps the previous path in OldPath. The alert itself carries only the new path.
    ''' </summary>
    Public Sub OnRenamed(ByVal source As Object, ByVal e As RenamedEventArgs)

        OldPath = e.OldFullPath
        FullPath = e.FullPath
        WatcherActionType = "Renamed"

        ShowAlert(WatcherActionType, FullPath)

    End Sub
    ''' <summary>
    ''' Queues one alert if the path matches a chosen file type. Each record is stored as
    ''' "time|type|path|FullPath" in the next WatcherBag slot for the Alerts button to show. The
    ''' time is built without zero-padding, for example "9:5:3".
    ''' </summary>
    Public Sub ShowAlert(ByVal CCT As String, ByVal GetFPath As String)
        Dim WatcherTime As String = Hour(Date.Now).ToString & ":" & Minute(Date.Now).ToString & ":" & Second(Date.Now).ToString
        Dim TimeCountAlert As String = ""
        ' WatcherFilter is split on "|", empty pieces are skipped and each pattern is matched with
        ' Like against the lowercased path. Example: "*.exe|*.txt|" matches "C:\Temp\Note.TXT"
        ' because "c:\temp\note.txt" is Like "*.txt". An empty or Nothing filter matches nothing.
        ' "*.*" matches any path that contains a dot.
        If Not (WatcherFilter & "").Split("|"c).Any(Function(p) p <> "" AndAlso LCase(GetFPath) Like p) Then Exit Sub

        WatcherEventCounter += 1

        TimeCountAlert = WatcherTime & "|" & CCT & "|" & GetFPath & "|" & FullPath
        ' The counter is raised before storing, so the first alert goes in slot 1, which is where
        ' Button2_Click starts reading.
        WatcherBag(WatcherEventCounter) = TimeCountAlert

        Dim S1 As String = PathSound & "App\3bells.wav"
        PlaySound(S1, 1)


    End Sub
    ''' <summary>
    ''' Shows the next queued alert each click by cutting its record at the three "|" positions;
    ''' Windows file names cannot contain "|", so the cuts are unambiguous.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Alerts.Click
        Static LoopCount As Integer
        Dim F, Z, V1, V2 As String
        Dim X1, X2, X3 As Integer
        Dim S1 As String


        ' LoopCount walks up from slot 1, one stored alert a click. The click after the last one
        ' clears the alerts and hides the panel.
        LoopCount = LoopCount + 1
        ' This check runs before anything is displayed. The click after the last alert only resets
        ' LoopCount to 0 and the counter to 0, so the next alert is written to slot 1 again.
        If LoopCount > WatcherEventCounter Then
            LoopCount = 0
            WatcherEventCounter = 0
            Panel_IO.Visible = False
            Exit Sub
        Else
            LB_AlertCount.Text = LoopCount.ToString
        End If

        ' Example: "9:5:3|Created|c:\a.txt|c:\a.txt" gives X1=6, X2=14 and X3=23. The pieces are
        ' then Left 5 = time, Mid(7,7) = type, Mid(15,8) = path, and Right(31-23=8) = final path.
        X1 = InStr(1, WatcherBag(LoopCount), "|", CompareMethod.Binary)
        X2 = InStr(X1 + 1, WatcherBag(LoopCount), "|", CompareMethod.Binary)
        X3 = InStr(X2 + 1, WatcherBag(LoopCount), "|", CompareMethod.Binary)

        V1 = Strings.Left(WatcherBag(LoopCount), X1 - 1)
        F = Mid(WatcherBag(LoopCount), X1 + 1, X2 - X1 - 1)
        Z = Mid(WatcherBag(LoopCount), X2 + 1, X3 - X2 - 1)
        V2 = Strings.Right(WatcherBag(LoopCount), WatcherBag(LoopCount).Length - X3)

        LB_AlertFileName.Text = Z
        LB_AlertChange.Text = F
        LB_AlertTime.Text = V1
        LB_AlertFullPath.Text = V2

        ' The button shows how many queued alerts have not been viewed yet.
        BT_Alerts.Text = "Alerts " & (WatcherEventCounter - LoopCount).ToString
        S1 = PathSound & "App\ding.wav"
        PlaySound(S1, 1)
    End Sub
    ''' <summary>
    ''' Rebuilds WatcherFilter from the type checkboxes as "*.ext|" pieces. For example, exe and txt
    ''' checked give "*.exe|*.txt|". The All box sets "*.*" and returns early, and with nothing
    ''' checked the filter stays Nothing so no alert is stored. The result goes only into the field;
    ''' the function leaves its return value unset.
    ''' </summary>
    Public Function SetWatcherFilter() As String
        Dim WF, WF2 As String
        WF = Nothing
        WatcherFilter = Nothing
        If CB_FT_All.Checked = True Then
            WatcherFilter = "*.*"
            WF2 = Nothing
            Exit Function
        End If

        If CB_FT_exe.Checked = True Then
            WF += "*.exe|"
        End If
        If CB_FT_vba.Checked = True Then
            WF += "*.vba|"
        End If
        If CB_FT_txt.Checked = True Then
            WF += "*.txt|"
        End If
        If CB_FT_dll.Checked = True Then
            WF += "*.dll|"
        End If
        If CB_FT_ocx.Checked = True Then
            WF += "*.ocx|"
        End If
        If CB_FT_com.Checked = True Then
            WF += "*.com|"
        End If
        WF2 = Nothing

        WatcherFilter = WF
    End Function
    ''' <summary>
    ''' Checking All ticks every type box, and each box that changes runs SetWatcherFilter, which
    ''' sees All checked and stores "*.*". Unchecking All changes no type box.
    ''' </summary>
    Private Sub CB_FT_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_All.CheckedChanged
        If CB_FT_All.Checked = True Then
            CB_FT_exe.Checked = True
            CB_FT_vba.Checked = True
            CB_FT_txt.Checked = True
            CB_FT_dll.Checked = True
            CB_FT_ocx.Checked = True
            CB_FT_com.Checked = True
        End If

    End Sub
    Private Sub CB_FT_exe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_exe.CheckedChanged
        SetWatcherFilter()
    End Sub
    Private Sub CB_FT_com_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_com.CheckedChanged
        SetWatcherFilter()
    End Sub
    Private Sub CB_FT_dll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_dll.CheckedChanged
        SetWatcherFilter()
    End Sub
    Private Sub CB_FT_ocx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_ocx.CheckedChanged
        SetWatcherFilter()
    End Sub
    Private Sub CB_FT_txt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_txt.CheckedChanged
        SetWatcherFilter()
    End Sub
    Private Sub CB_FT_vba_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_FT_vba.CheckedChanged
        SetWatcherFilter()
    End Sub
    ''' <summary>
    ''' A cancelled dialog gives an empty path, so C:\Windows is used. Watcher then re-points to the
    ''' folder, but only if the watcher box is checked.
    ''' </summary>
    Private Sub BT_OSPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OSPath.Click
        Dim GetPath As String = Nothing

        FolderBrowserDialog1.ShowDialog()
        GetPath = FolderBrowserDialog1.SelectedPath
        If GetPath = "" Then
            BT_OSPath.Text = "C:\Windows"
            MsgBox("The default path has been assigned! (C:\Windows)", MsgBoxStyle.Information)
        Else
            BT_OSPath.Text = GetPath
        End If
        Watcher()
    End Sub
    ''' <summary>
    ''' Uses Click rather than CheckedChanged, so it runs on the user's click; the setup group is
    ''' shown only while watching.
    ''' </summary>
    Private Sub CB_Watcher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Watcher.Click

        GB_WatcherSetup.Visible = CB_Watcher.Checked

        ' Unchecking stops both events and the alert timer. Checking starts the watcher on the
        ' chosen folder.
        If CB_Watcher.Checked Then
            Watcher()
        Else
            MyWatcher.EnableRaisingEvents = False
            PB_ExitButton.Image = Image.FromFile(ImageFile(PathImages & "JPG\exit_out.jpg"))
            Timer_Watcher.Enabled = False
            Timer_Watcher.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Nothing is shown in media display mode. Because the panel must be hidden first, an open
    ''' alert panel is not rebuilt on every tick while the user pages through it.
    ''' </summary>
    Private Sub Timer_Watcher_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Watcher.Tick

        If MediaDisplayMode Then
            Exit Sub
        Else
            If Panel_IO.Visible = False And WatcherEventCounter > 0 Then
                ShowPanelIO("Alert")
                Panel_Alert.Location = New Point(0, 0)
                Panel_Alert.Size = New Drawing.Size(355, 393)
                Panel_Alert.BringToFront()
                Panel_Alert.Visible = True
                BT_Alerts.Text = "Alerts " & WatcherEventCounter.ToString
            End If
        End If

    End Sub
    ''' <summary>
    ''' A watcher box already checked when the form loads starts watching at once and shows the
    ''' watcher indicator.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CB_Watcher.Checked Then
            Watcher()
            PB_Wacther.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' The window stays above other windows exactly while the box is checked.
    ''' </summary>
    Private Sub CB_KeepOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_KeepOnTop.CheckedChanged
        If CB_KeepOnTop.Checked Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub
End Class
End Namespace
