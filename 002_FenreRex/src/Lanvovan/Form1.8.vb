' Handles most of Form1's button and panel behaviour: hover images and tick sounds, opening and
' closing the overlay panels, saving the setup to the database, the floating-lyric timers and
' stepping through lyric records. Clicking Setup sets SetupOpened and shows Panel_IO with
' Panel_Setup; clicking PB_IOOnOff then writes the setup row, reapplies the timer intervals and
' hides Panel_IO, whose VisibleChanged handler hides every sub-panel. RecordLyric is shared by the
' Next and Previous handlers and SetLyric, which reads the matching row from the Lyrics table. The
' timers are stopped while a panel is open and restarted from the checkbox settings when it
' closes.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Drawing.Bitmap
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.FontFamily
Imports System.Data
Imports csAudioCDLibraryPro.StringUtils
Imports csAudioCDLibraryPro.Converters
Imports csAudioCDLibraryPro.TimeUtils


Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Subs & Functions"

#Region "CD-Setup Subs"

    ''' <summary>
    ''' The hover handlers all follow one pattern: MouseEnter loads the button's "_over" image,
    ''' MouseLeave loads its "_out" image, and each plays the same tick sound. Some of them skip the
    ''' swap while another state holds.
    ''' </summary>
    Private Sub PB_ModifyButon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_ModifyButon.MouseEnter
        PB_ModifyButon.Image = Image.FromFile(ImageFile(PathImages + "JPG\Modify_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_ModifyButon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_ModifyButon.MouseLeave
        PB_ModifyButon.Image = Image.FromFile(ImageFile(PathImages + "JPG\Modify_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_PrintButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PrintButton.MouseEnter
        PB_PrintButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\print_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub


    Private Sub PB_PrintButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PrintButton.MouseLeave
        PB_PrintButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\print_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_PlayButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PlayButton.MouseEnter
        PB_PlayButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\play_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_PlayButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PlayButton.MouseLeave
        PB_PlayButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\play_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_PreviousButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PreviousButton.MouseEnter
        ' While LB_ShowLyric is visible, hovering changes neither the image nor the sound, so the
        ' animated images that Label2_Click puts on this button stay in place.
        If LB_ShowLyric.Visible Then
        Else
            PB_PreviousButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\previous_over.jpg"))
            PlaySound(PathSound + "App\tick4.wav", 1)
        End If
    End Sub

    Private Sub PB_PreviousButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PreviousButton.MouseLeave
        If LB_ShowLyric.Visible Then
        Else
            PB_PreviousButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\previous_out.jpg"))
            PlaySound(PathSound + "App\tick4.wav", 1)
        End If
    End Sub

    Private Sub PB_NextButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NextButton.MouseEnter
        If LB_ShowLyric.Visible Then
        Else
            PB_NextButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\next_over.jpg"))
            PlaySound(PathSound + "App\tick4.wav", 1)
        End If
    End Sub

    Private Sub PB_NextButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_NextButton.MouseLeave
        If LB_ShowLyric.Visible Then
        Else
            PB_NextButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\next_out.jpg"))
            PlaySound(PathSound + "App\tick4.wav", 1)
        End If
    End Sub

    Private Sub PB_SetupButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_SetupButton.MouseEnter
        PB_SetupButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\setup_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_SetupButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_SetupButton.MouseLeave
        PB_SetupButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\setup_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    ''' <summary>
    ''' Switches to the jukebox view: all three animation timers are disabled so the lyrics and
    ''' photos stop changing under Panel_JukeBox, and Play is disabled until something else enables
    ''' it again.
    ''' </summary>
    Private Sub PB_PlayButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_PlayButton.Click
        Timer_Lyrics.Enabled = False
        Timer_Delay.Enabled = False
        Timer_Photo.Enabled = False
        PB_PlayButton.Enabled = False
        MediaDisplayMode = True
        Panel_JukeBox.BringToFront()
        Panel_JukeBox.Visible = True
        PlaySound(PathSound + "App\wiz.wav", 1)
    End Sub

    ''' <summary>
    ''' Undoes global side effects before quitting: the nav toggle handler runs first, a changed
    ''' screen resolution is put back, and a playing CD or open sound file is stopped.
    ''' </summary>
    Private Sub PB_ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_ExitButton.Click
        PB_NavOnOff_Click(sender, e)
        If ResolutionChanged Then
            CheckChangeResolution(0)
            ResolutionChanged = False
        End If
        If audioCD.chkIsCDDiskPlaying Then
            audioCD.cmdStopCD()
        End If

        If Me.SoundPlayer.isFileOpen Then
            Me.SoundPlayer.StopFile()
            Me.SoundPlayer.CloseAllFiles()

        End If

        End

    End Sub

    Private Sub PB_ExitButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_ExitButton.MouseEnter
        PB_ExitButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\exit_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_ExitButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_ExitButton.MouseLeave
        PB_ExitButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\exit_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_IOOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_IOOnOff.Click
        ' The setup row is written only when the panel was opened through PB_SetupButton_Click.
        ' Closing Panel_IO after Add, Modify or Delete skips the update but still reapplies the
        ' timers below.
        If SetupOpened Then
            Dim wCmd As OleDbCommand
            Dim SetupConnection As OleDbConnection
            Dim Str As String

            Str = Nothing
            ' Numbers and checkbox states are put straight into the SQL text, where a Boolean
            ' becomes True or False. The font name and category are passed through "?"
            ' placeholders instead. Record 1 holds the only setup row that is updated.
            Str = "UPDATE Setup SET "
            Str = Str + "PhotoDisplayTime =" & NUD_PhotoDisplayTime.Value & ","
            Str = Str + "LyricsDisplayTime=" & NUD_LyricsDisplayTime.Value & ","
            ' The colour is stored as its signed ARGB integer in text form, taken from the swatch
            ' label that LB_LyricsFontColor_Click colours.
            Str = Str + "LyricsFontColor='" & LB_LyricsFontColor.BackColor.ToArgb.ToString & "',"
            Str = Str & "LyricsFont=?,"
            Str = Str + "LyricsFloating=" & CB_LyricsFloating.Checked & ","
            Str = Str & "ShowPhotoCounter=" & CB_ShowPhotoCounter.Checked & ","
            Str = Str + "AnimationCategory=?,"
            Str = Str + "PhotographAnimation=" & CB_PhotographAnimation.Checked & ","
            Str = Str + "lyricsAnimation=" & CB_LyricsAnimation.Checked & ","
            Str = Str + "MediaPlayer=" & CB_MediaPlayer.Checked & ","
            Str = Str + "PlayRecordedVoice=" & CB_PlayRecordedVoice.Checked & ","
            Str = Str + "WatcherEnabled=" & CB_Watcher.Checked
            Str = Str + " WHERE RecordNumber=1"
            SetupConnection = New OleDbConnection(ConnStr)
            wCmd = New OleDbCommand(Str, SetupConnection)
            wCmd.CommandText = Str
            ' OleDb binds "?" placeholders by position, not by name, so these two calls must stay
            ' in the same order as LyricsFont and AnimationCategory in the SQL. Appending "" turns
            ' a missing selection into an empty string.
            wCmd.Parameters.AddWithValue("LyricsFont", CStr(CMB_Fonts.SelectedItem) & "")
            wCmd.Parameters.AddWithValue("AnimationCategory", SelectedCategory & "")
            SetupConnection.Open()
            Try
                wCmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error in updating the setup parameters! Proc: PB_IOOnOff_Click", MsgBoxStyle.Critical)
            End Try
            SetupConnection.Close()
            ' Cleared whatever the update's result, so the next close of Panel_IO writes nothing
            ' unless Setup is opened again.
            SetupOpened = False
        End If

        ' The controls hold seconds and timer intervals are in milliseconds, so a value of 5 gives
        ' 5000. These restarts undo the stop done by ShowPanelIO("Setup").
        Timer_Lyrics.Interval = NUD_LyricsDisplayTime.Value * 1000
        Timer_Photo.Interval = NUD_PhotoDisplayTime.Value * 1000
        If CB_LyricsAnimation.Checked Then
            Timer_Lyrics.Start()
            Timer_Delay.Start()
        End If
        If CB_PhotographAnimation.Checked Then
            Timer_Photo.Start()
        End If
        PlaySound(PathSound + "App\swish.wav", 1)
        Panel_ModSelect.Visible = False
        Panel_IO.Visible = False

    End Sub

    Private Sub PB_IOOnOff_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_IOOnOff.MouseEnter
        PB_IOOnOff.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_Button_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    Private Sub PB_IOOnOff_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_IOOnOff.MouseLeave
        PB_IOOnOff.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_Button_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)
    End Sub

    ''' <summary>
    ''' Drops the first line of GetText. InStr is 1-based and finds the first CR, and Mid returns
    ''' everything after it. For "ab" + CRLF + "cd" (length 6) the CR is at 3, so Mid(text, 4, 3)
    ''' returns LF + "cd". The leftover LF becomes part of the next line removed.
    ''' </summary>
    Private Function TruncatedStr(ByVal GetText As String) As String
        Dim InStr1 As Integer
        Dim InStr2 As Integer

        InStr1 = InStr(1, GetText, vbCr, vbBinaryCompare)
        InStr2 = InStr(1, GetText, vbCrLf, vbBinaryCompare)
        TruncatedStr = Nothing

        If InStr1 > 0 Then
            TruncatedStr = Mid(GetText, InStr1 + 1, GetText.Length - InStr1)
        Else
            ' With no line break left, the lyric has scrolled out: the delay timer stops and the
            ' label is cleared by the empty result.
            Timer_Delay.Stop()
            Return ("")
        End If

        Return TruncatedStr

    End Function

    ''' <summary>
    ''' Seconds counted since the lyrics countdown last wrapped. Timer_Delay_Tick advances it and
    ''' resets it to zero.
    ''' </summary>
    Private k As Double

    ''' <summary>
    ''' Each tick removes one line of Label2 and shows the seconds left in the current lyrics
    ''' interval. With a 1000 ms delay and a 5000 ms lyrics interval, k runs 1, 2, 3, 4, then 5,
    ''' which resets to 0, so the label reads 4, 3, 2, 1, 5 seconds and repeats.
    ''' </summary>
    Private Sub Timer_Delay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Delay.Tick
        If Not CB_LyricsFloating.Checked Then Exit Sub

        k += Timer_Delay.Interval / 1000
        If k >= Timer_Lyrics.Interval / 1000 Then k = 0
        Label2.Text = TruncatedStr(Label2.Text)
        LB_ETime.Text = Timer_Lyrics.Interval / 1000 - k & " seconds"

    End Sub

    Private Sub PB_SetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_SetupButton.Click
        ' Must be set before Panel_IO is closed, or PB_IOOnOff_Click will not save the changes.
        SetupOpened = True
        ShowPanelIO("Setup")
        Panel_Setup.Location = New Point(16, 41)

        Panel_Setup.Size = New Size(337, 391)
        Panel_Setup.BringToFront()
        Panel_Setup.Visible = True
    End Sub

    ''' <summary>
    ''' Shows Panel_IO with a background chosen by GetPanel. The PictureBox only carries the loaded
    ''' image into BackgroundImage. An unmatched key leaves the image Nothing, so the panel shows no
    ''' background. The caller must position and show its own sub-panel afterwards.
    ''' </summary>
    Public Sub ShowPanelIO(ByVal GetPanel As String)
        Dim PB As New PictureBox

        Select Case GetPanel
            Case "Setup"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_setup.jpg"))
                ' Opening Setup freezes the lyrics, delay and photo animations while their
                ' settings are edited. PB_IOOnOff_Click restarts them.
                Timer_Lyrics.Stop()
                Timer_Delay.Stop()
                Timer_Photo.Stop()
            Case "AddRecord"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_add.jpg"))
            Case "ModifyRecord"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_modify_A.jpg"))
            Case "DeleteRecord"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_delete.jpg"))
            Case "About"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_about.jpg"))
            Case "Alert"
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_watcher_alert2.jpg"))
            Case "Transfer"
                ' These three panels are reached with Setup open, so Panel_Setup is hidden first
                ' to keep it from showing behind them.
                Panel_Setup.Visible = False
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_Transfer.jpg"))
            Case "Scanner"
                Panel_Setup.Visible = False
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_Scanner.jpg"))
            Case "Sound"
                Panel_Setup.Visible = False
                PB.Image = Image.FromFile(ImageFile(PathImages + "JPG\Panel_Sound.jpg"))
        End Select

        PB.SizeMode = PictureBoxSizeMode.AutoSize
        Panel_IO.SendToBack()
        Panel_IO.BringToFront()
        Panel_IO.BackgroundImage = PB.Image
        ' Only the X position is reset to the left edge. The panel's existing Y position is kept.
        Panel_IO.Location = New Point(0, Panel_IO.Location.Y)

        Panel_IO.Visible = True
        PlaySound(PathSound + "App\swish.wav", 1)

    End Sub

    Private Sub SetPanel()
        ' The lyrics timer runs if either lyric option is on, so floating lyrics still advance
        ' with animation turned off.
        If CB_LyricsAnimation.Checked Or CB_LyricsFloating.Checked Then
            Timer_Lyrics.Enabled = True
            Timer_Lyrics.Start()
            Label2.Visible = True
        End If
        Panel_Background.Width = Me.Width
        Panel_Background.Height = Me.Height
        Panel_Background.BringToFront()
        Panel_Background.Visible = True

        ' This reads "not both animations on". The jukebox's visibility follows the media-player
        ' option unless lyric and photo animation are both checked, in which case it is left as it
        ' was.
        If Not CB_LyricsAnimation.Checked Or Not CB_PhotographAnimation.Checked Then
            If CB_MediaPlayer.Checked Then
                Panel_JukeBox.Visible = True
            Else
                Panel_JukeBox.Visible = False
            End If
        End If
        If CB_PhotographAnimation.Checked Then
            ' The first photo is shown at once, not only after the first full timer interval.
            DisplayPhoto()
            Timer_Photo.Enabled = True
            Timer_Photo.Start()
        End If

    End Sub

    Private Sub Timer_Photo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Photo.Tick
        DisplayPhoto()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        ' A left click on a non-empty lyric opens the zoomed view and turns on Previous, Next and
        ' Print with animated images. A left click on an empty label only plays a warning sound,
        ' and a right click does nothing.
        If Label2.Text <> "" And Not RightButton Then
            Panel_ZoomedLyric.Visible = True
            PB_PreviousButton.Enabled = True
            PB_PrintButton.Enabled = True
            PB_PreviousButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Previous_ani.gif"))
            PB_NextButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\next_ani.gif"))
            PB_PrintButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\print_ani.gif"))
            PB_NextButton.Enabled = True
            LB_ShowLyric.Text = ShownLyric
            LB_ShowLyric.BringToFront()
            PlaySound(PathSound + "App\Spacebar.wav", 1)
        ElseIf Not RightButton Then
            PlaySound(PathSound + "App\Oops.wav", 1)
        End If
    End Sub

    Private Sub LB_ShowLyric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_ShowLyric.Click
        ' Closing the zoomed view reverses Label2_Click: navigation and Print are disabled and
        ' their static "_out" images are restored.
        If RightButton Then Exit Sub
        Panel_ZoomedLyric.Visible = False
        PB_PreviousButton.Enabled = False
        PB_NextButton.Enabled = False
        PB_PreviousButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Previous_out.jpg"))
        PB_NextButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\next_out.jpg"))
        PB_PrintButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\print_out.jpg"))
        PB_PrintButton.Enabled = False
        PlaySound(PathSound + "App\Spacebar.wav", 1)

    End Sub

    Private Sub SetLyric(ByVal Direction As Boolean)
        Dim wCmd As OleDbCommand
        Dim LyricsConnection As OleDbConnection
        Dim strSQL As String
        Dim TotalNumberOfRecords As Integer
        Dim LyricsReader As OleDbDataReader
        ' RecordLyric has already been stepped by the Next or Previous click handler. SetLyric
        ' only steps it further while record numbers are missing.
        strSQL = "SELECT * FROM Lyrics WHERE RecordNumber=" & RecordLyric
        LyricsConnection = New OleDbConnection(ConnStr)
        wCmd = New OleDbCommand(strSQL, LyricsConnection)
        ' The total record count is the upper limit when stepping forward.
        TotalNumberOfRecords = TotalRecords()
        wCmd.CommandText = strSQL
        LyricsConnection.Open()
        ' CloseConnection ties the connection to the reader. The explicit Close calls below
        ' release it before any recursive retry opens a new one.
        LyricsReader = wCmd.ExecuteReader(CommandBehavior.CloseConnection)

        ' A missing row means the record number has no record, for example after a deletion. The
        ' number keeps stepping in the same direction and the lookup retries until a row is found,
        ' or until an end is reached: there it stops with a thud and the shown lyric stays.
        If Not LyricsReader.HasRows Then
            If Direction Then
                RecordLyric += 1
                If RecordLyric > TotalNumberOfRecords Then
                    RecordLyric = TotalNumberOfRecords
                    PlaySound(PathSound + "App\Thud1.wav", 1) ' THUD 
                    LyricsConnection.Close()
                    Exit Sub
                End If
            Else
                RecordLyric -= 1
                ' Stepping back stops only below zero, so record 0 is also tried. From record 1,
                ' Previous queries 0, then -1 triggers the thud and RecordLyric becomes 1.
                If RecordLyric < 0 Then
                    RecordLyric = 1
                    PlaySound(PathSound + "App\Thud1.wav", 1) ' THUD 
                    LyricsConnection.Close()
                    Exit Sub
                End If
            End If
            LyricsConnection.Close()
            SetLyric(Direction)

        Else

            While LyricsReader.Read() = True
                ' Columns 1, 3 and 5 of the row are joined with blank lines between them. If
                ' several rows matched, the last one read is shown.
                LB_ShowLyric.Text = LyricsReader.GetValue(1) & vbCrLf & vbCrLf & LyricsReader.GetValue(3) & vbCrLf & vbCrLf & LyricsReader.GetValue(5)
            End While
            LyricsConnection.Close()

        End If

    End Sub

    Private Sub PB_NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_NextButton.Click
        ' Steps first, then SetLyric either shows that record or keeps stepping forward past
        ' missing ones.
        RecordLyric += 1
        SetLyric(True)
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_PreviousButton.Click
        RecordLyric -= 1
        SetLyric(False)
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_AddButton.Click
        ' Add, Modify and Delete share these flags. DeleteModify is True only for Modify, which
        ' tells it apart from Delete, since both open Panel_ModSelect.
        DeleteModify = False
        TBX_Lyric.Text = Nothing
        TBX_LyricTitle.Text = Nothing
        ' Placeholder text in the poet box, since the lyric and title fields are cleared for a new
        ' entry.
        CMB_PoetName.Text = "Add or select poet name"
        ShowPanelIO("AddRecord")
        Panel_AddLyric.Location = New Point(16, 40)
        Panel_AddLyric.Size = New Size(343, 406)
        Panel_AddLyric.BringToFront()
        Panel_AddLyric.Visible = True

    End Sub

    Private Sub PB_ModifyButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_ModifyButon.Click
        ShowPanelIO("ModifyRecord")
        Panel_ModSelect.Location = New Point(15, 41)
        Panel_ModSelect.Size = New Size(343, 410)
        Panel_ModSelect.BringToFront()
        Panel_ModSelect.Visible = True
        DeleteModify = True

    End Sub

    Private Sub PB_DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_DeleteButton.Click

        ShowPanelIO("DeleteRecord")
        Panel_ModSelect.Location = New Point(15, 41)
        Panel_ModSelect.Size = New Size(343, 410)
        Panel_ModSelect.BringToFront()
        Panel_ModSelect.Visible = True
        DeleteModify = False

    End Sub

    Private Sub Panel_IO_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_IO.VisibleChanged
        ' Hiding Panel_IO hides every sub-panel and the web browser, so the next ShowPanelIO
        ' starts with none of them showing. PopulateModeSelect runs on both showing and hiding.
        If Not Panel_IO.Visible Then
            Panel_Setup.Visible = False
            Panel_AddLyric.Visible = False
            Panel_Alert.Visible = False
            Panel_ModSelect.Visible = False
            Panel_Transfer.Visible = False
            Panel_Scanner.Visible = False
            Panel_Sound.Visible = False
            WebBrowser1.Visible = False
        End If
        PopulateModeSelect()

    End Sub

    Private Sub Panel_Setup_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_Setup.VisibleChanged
        Dim str As String
        Dim str2() As String
        Dim Dir As String

        If Panel_Setup.Visible Then
            Dim SortedFont As FontFamily
            Dim AllFonts() As FontFamily
            Dim Fntcnt As Integer

            ' The font list is rebuilt each time Setup opens, using each installed family's name
            ' for language 0.
            AllFonts = FontFamily.Families()
            CMB_Fonts.Items.Clear()
            For Fntcnt = 0 To AllFonts.Length - 1
                SortedFont = AllFonts(Fntcnt)
                CMB_Fonts.Items.Add(SortedFont.GetName(0))
            Next

            If SelectedFont <> "" Then
                Dim FntIndx As Integer
                ' FindStringExact returns -1 when the saved font is not installed, and that index
                ' leaves the combo with no selection.
                FntIndx = CMB_Fonts.FindStringExact(SelectedFont)
                CMB_Fonts.SelectedIndex = FntIndx
            End If

            Dir = PathImages + "SlideShowPhotos\"
            ' Each subfolder of SlideShowPhotos is a category. Its name is the path text after the
            ' last separator, taken by reversing the path, cutting at the first separator and
            ' reversing back. For example, "...\SlideShowPhotos\Nature" gives "Nature".
            str2 = Directory.GetDirectories(Dir)
            str = Nothing
            Dim i As Integer = 0
            CMB_AnimationCategory.Items.Clear()
            For Each strCat As String In str2
                str = strCat
                str = StrReverse(str)
                str = Strings.Left(str, InStr(str, IO.Path.DirectorySeparatorChar) - 1)
                str = StrReverse(str)
                CMB_AnimationCategory.Items.Insert(i, str)
                i += 1
            Next

            If SelectedCategory <> "" Then
                Dim CatIndx As Integer
                CatIndx = CMB_AnimationCategory.FindStringExact(SelectedCategory)
                ' Setting the index raises CMB_AnimationCategory_SelectedIndexChanged, which
                ' checks that the category has files and updates the count label.
                CMB_AnimationCategory.SelectedIndex = CatIndx
            End If

        End If


    End Sub

    Private Sub LB_LyricsFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_LyricsFontColor.Click
        ' AllowFullOpen = False keeps the custom-colour section of the dialog closed. The chosen
        ' colour goes to the swatch, which PB_IOOnOff_Click saves, and to Label2 right away.
        ColorDialog1.AllowFullOpen = False
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = DialogResult.OK Then
            LB_LyricsFontColor.BackColor = ColorDialog1.Color
            SelectedFontColor = ColorDialog1.Color
            Label2.ForeColor = SelectedFontColor

        End If

    End Sub

    Private Sub CMB_AnimationCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AnimationCategory.SelectedIndexChanged
        Dim str As String
        Dim arr() As String
        Dim Cnt As Integer
        Dim Path As String
        Dim msg As String

        CategoryIndex = CMB_AnimationCategory.SelectedIndex
        Path = PathImages + "SlideShowPhotos\"
        ' Builds SlideShowPhotos, then the selected category, as the folder whose files are
        ' counted.
        str = Path + "\" & CMB_AnimationCategory.SelectedItem & "\"
        arr = Directory.GetFiles(str)
        ' GetUpperBound is -1 for an empty array, so Cnt is the file count and 0 for an empty
        ' folder. Files of any type are counted.
        Cnt = arr.GetUpperBound(0) + 1
        msg = Nothing

        If Cnt = 0 Then
            msg = "There are no files under " & str & " category!" & vbCrLf
            msg = msg + " select another category!"
            MsgBox(msg, MsgBoxStyle.Information)
            ' An empty category falls back to the first entry, which raises this handler again for
            ' that entry. SelectedCategory and PhotoCnt keep their old values, although
            ' CategoryIndex was already updated above.
            CMB_AnimationCategory.SelectedIndex = 0
            Exit Sub
        End If

        ' The photo counter restarts so the slideshow begins with the new category.
        PhotoCnt = 0
        SelectedCategory = CMB_AnimationCategory.SelectedItem
        LB_FileCount.Text = Cnt.ToString

    End Sub

    Private Sub PB_RecordButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_RecordButton.MouseEnter
        ' While recording, the record button keeps the image set for that state. Stop and Pause
        ' below do the same while the watcher is raising events or playback is paused.
        If Recording Then Exit Sub
        PB_RecordButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_Record_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_RecordButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_RecordButton.MouseLeave
        If Recording Then Exit Sub
        PB_RecordButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_Record_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_StopButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_StopButton.MouseEnter
        If MyWatcher.EnableRaisingEvents Then Exit Sub
        PB_StopButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_stop_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_StopButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_StopButton.MouseLeave
        If MyWatcher.EnableRaisingEvents Then Exit Sub
        PB_StopButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_stop_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_PauseButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PauseButton.MouseEnter
        If Paused Then Exit Sub
        PB_PauseButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_pause_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_PauseButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_PauseButton.MouseLeave
        If Paused Then Exit Sub
        PB_PauseButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\AddL_pause_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_AddRecordButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddRecordButton.MouseEnter
        PB_AddRecordButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Add_add_over.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

    Private Sub PB_AddRecordButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_AddRecordButton.MouseLeave
        PB_AddRecordButton.Image = Image.FromFile(ImageFile(PathImages + "JPG\Add_add_out.jpg"))
        PlaySound(PathSound + "App\tick4.wav", 1)

    End Sub

#End Region


#End Region

End Class
End Namespace
