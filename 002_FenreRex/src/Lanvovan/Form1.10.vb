' Drives the lyrics, printing, CD-status and file-import screens of a Windows Forms application.
' Lyric titles come from an OLE DB "lyrics" table filtered by poet, and double-clicking a title
' either deletes its rows or loads the row into the edit panel, depending on DeleteModify.
' Printing walks through LB_ShowLyric's text one page at a time, using a static character counter
' that persists between PrintPage calls. Picture and sound import list a chosen folder and copy
' the selected files into a category folder under PathImages or into PathSound's Music folder,
' optionally renaming them with a date and time stamp. A nested comparer orders ListView items by
' the text of one subitem column.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Media
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing


Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Polls MCI with "status cdaudio mode" on every tick. As soon as the reply stops reporting
    ''' playing, the play button image is reset and the timer stops itself, so it only keeps running
    ''' while audio plays.
    ''' </summary>
    Private Sub Timer_MCI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_MCI.Tick
        ' Static, so the 255-space buffer is created once and reused; mciSendString writes its
        ' reply into it, and Len(status) tells it the buffer holds 255 characters.
        Static status As String = Space(255)
        Dim ReturnedString As String
        ReturnedString = "status cdaudio mode"
        mciSendString(ReturnedString, status, Len(status), 0)
        ' Only the first seven characters are checked: a reply of "playing" gives InStr 1 and
        ' polling continues, while "stopped" gives 0 and triggers the reset.
        If InStr(Mid(status, 1, 7), "playing") = 0 Then
            PB_APlayButton.Image = System.Drawing.Image.FromFile(ImageFile(PathImages & "JPG\addL_Play_out.jpg"))
            Timer_MCI.Stop()
        End If
    End Sub
    ''' <summary>
    ''' GetSelected keeps the chosen title for other handlers, and titles shorter than two
    ''' characters are ignored. With DeleteModify False the title's rows are deleted and its list
    ''' entry removed; otherwise the edit panel opens and the controls are filled from the row.
    ''' </summary>
    Private Sub LB_LyricTitles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_LyricTitles.DoubleClick
        GetSelected = CStr(LB_LyricTitles.SelectedItem)
        If (Len(GetSelected) < 2) Then Exit Sub

        Dim DeleteText As String = Nothing
        Dim con As New OleDbConnection(ConnStr)
        ' The command starts with no text; each branch assigns CommandText before the command is
        ' executed.
        Dim cmd As OleDbCommand = New OleDbCommand(DeleteText, con)
        Dim ItemIndex As Integer = LB_LyricTitles.FindStringExact(GetSelected)
        If DeleteModify = False Then
            ' Title is the only filter, so every row sharing the title is deleted, not just one.
            DeleteText = "DELETE * FROM lyrics WHERE title=?;"
            If ItemIndex > -1 Then LB_LyricTitles.Items.RemoveAt(ItemIndex)
            cmd.CommandText = DeleteText
            ' OLE DB binds parameters by position, so "@title" is only a label and its value fills
            ' the single "?".
            cmd.Parameters.AddWithValue("@title", GetSelected)
            con.Open()
            cmd.ExecuteNonQuery()
        Else
            If DeleteModify = True Then
                Panel_IO.BackgroundImage = System.Drawing.Image.FromFile(ImageFile(Lanvovan.PathImages & "JPG\Panel_Modify_B.jpg"))
                Panel_AddLyric.Location = New Point(16, 40)
                Panel_AddLyric.Size = New Size(343, 406)
                Panel_AddLyric.BringToFront()
                Panel_AddLyric.Visible = True
                DeleteText = "SELECT * FROM lyrics WHERE Title= ?;"
                cmd.CommandText = DeleteText
                cmd.Parameters.AddWithValue("@Title", GetSelected)
                con.Open()
                ' CloseConnection closes the connection together with the reader. If several rows
                ' match, the loop leaves the controls holding the last row's values; columns 1, 2,
                ' 3 and 5 are read as title, date, lyric text and poet.
                Dim ModifyLyric As OleDbDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                While ModifyLyric.Read
                    TBX_LyricTitle.Text = CStr(ModifyLyric.GetValue(1))
                    SetSelectedTitle = CStr(ModifyLyric.GetValue(1))
                    TBX_Lyric.Text = CStr(ModifyLyric.GetValue(3))
                    CMB_PoetName.SelectedItem = ModifyLyric.GetValue(5)
                    ' The date goes through its string form and CDate, so parsing follows the
                    ' current culture's date format.
                    DateTimePicker1.Value = CDate(ModifyLyric.GetValue(2).ToString)
                    ' A recording named after the title in My-Sounds enables the play and stop
                    ' buttons; when no such file exists, their state is left as it was.
                    If IO.File.Exists(PathSound & "My-Sounds\" & ModifyLyric.GetValue(1).ToString & ".wav") Then
                        PB_APlayButton.Image = System.Drawing.Image.FromFile(ImageFile(PathImages & "JPG\addl_play_ani.gif"))
                        PB_APlayButton.Enabled = True
                        PB_StopButton.Enabled = True
                    End If
                End While
                con.Close()
                ' Returning here means the ding below is played only after a delete.
                Exit Sub

            End If
        End If
        con.Close()
        PlaySound(PathSound & "App\ding.wav", 1)
    End Sub
    ''' <summary>
    ''' Clears and reloads the title list for the chosen poet; a missing selection is sent as an
    ''' empty string through If(…, "").
    ''' </summary>
    Private Sub CB_SelectPoet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_SelectPoet.SelectedIndexChanged
        LB_LyricTitles.Items.Clear()
        GB_LyricTitles.Enabled = True
        Dim GetPoetSelected As String = CStr(CB_SelectPoet.SelectedItem)
        Dim ItemNum As Integer
        Dim SelectPoetText As String = Nothing
        Dim con As New OleDbConnection(ConnStr)
        Dim cmdSelectPoet As OleDbCommand = New OleDbCommand(SelectPoetText, con)
        SelectPoetText = "SELECT * FROM Lyrics WHERE PoetName=?;"
        cmdSelectPoet.CommandText = SelectPoetText
        cmdSelectPoet.Parameters.AddWithValue("@PoetName", If(GetPoetSelected, ""))
        con.Open()
        Dim ReadCategoryDB As OleDbDataReader = cmdSelectPoet.ExecuteReader(CommandBehavior.CloseConnection)
        Dim TitleSelectorListed As String
        While ReadCategoryDB.Read
            TitleSelectorListed = ReadCategoryDB.GetValue(1).ToString
            ' ItemNum starts at 0 and rises by one per row, so each Insert appends and titles keep
            ' the reader's order.
            LB_LyricTitles.Items.Insert(ItemNum, TitleSelectorListed)
            ItemNum = ItemNum + 1
        End While
        con.Close()
    End Sub
    ''' <summary>
    ''' PrintPage is raised once per page. The static charsPrinted carries the offset into
    ''' LB_ShowLyric.Text from one page to the next, and it is reset to 0 after the last page so a
    ''' later print starts from the beginning.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Static charsPrinted As Integer
        ' CInt rounds the font size to the nearest even integer on halves: 10.5 becomes 10 and
        ' 11.5 becomes 12.
        Dim printFont As New Font(LB_ShowLyric.Font.FontFamily, CInt(LB_ShowLyric.Font.Size), LB_ShowLyric.Font.Style)

        Dim linesPerPage, numLines, numChars As Integer
        ' Current page setup options.
        Dim ps As PageSettings = pdoc.DefaultPageSettings
        ' Page height minus top and bottom margins
        Dim printableHeight As Integer = ps.PaperSize.Height - ps.Margins.Top - ps.Margins.Bottom
        ' Paper size and margins are in hundredths of an inch: an 850 by 1100 sheet with 100
        ' margins all round gives 650 wide by 900 high.
        Dim printableWidth As Integer = ps.PaperSize.Width - ps.Margins.Left - ps.Margins.Right
        Dim printableX As Integer = ps.Margins.Left
        Dim printableY As Integer = ps.Margins.Top
        ps = Nothing
        ' In landscape the page is turned, so the printable width and height swap.
        If pdoc.DefaultPageSettings.Landscape Then
            Dim temp As Integer = printableHeight
            printableHeight = printableWidth
            printableWidth = temp
        End If
        ' Rounds the height over the font height: 900 / 16 = 56.25 gives 56.
        linesPerPage = CInt(printableHeight / printFont.Height)
        ' DrawString lays out the page text inside this rectangle.
        Dim printableArea As New RectangleF(printableX, printableY, printableWidth, printableHeight)
        ' Define a StringFormat that will be used to specify how our string should be formatted.
        Dim strFormat As New StringFormat(StringFormatFlags.LineLimit)
        ' Ask Graphics object to tell us what region of our string will properly fit within our print
        ' area.
        e.Graphics.MeasureString(Mid(LB_ShowLyric.Text, charsPrinted + 1), printFont, New SizeF(printableWidth, printableHeight), strFormat, numChars, numLines)
        ' Print that part of the string.
        e.Graphics.DrawString(Mid(LB_ShowLyric.Text, charsPrinted + 1), printFont, Brushes.Black, printableArea, strFormat)
        ' Keep track of how many chars we've printed.
        charsPrinted += numChars

        ' If there are more chars to print, print another page.
        If (charsPrinted < LB_ShowLyric.Text.Length) Then
            ' Setting this makes the PrintDocument raise PrintPage again, and the next call
            ' continues from charsPrinted.
            e.HasMorePages = True
        Else
            ' The whole text has been printed, so the print job ends after this page.
            e.HasMorePages = False
            ' We've reached end of document. Reset counter so we can print again.
            charsPrinted = 0
        End If
    End Sub
    Private Sub PB_Wacther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Wacther.Click
        ' The mode flag is cleared before the tick handler is called directly, so the watcher runs
        ' once now instead of waiting for its timer.
        MediaDisplayMode = False
        Timer_Watcher_Tick(sender, e)
    End Sub
    ''' <summary>
    ''' Pauses Timer_Photo while the pointer is over PB_Alpha; the MouseLeave handler turns it back
    ''' on.
    ''' </summary>
    Private Sub PB_Alpha_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Alpha.MouseEnter
        Timer_Photo.Enabled = False
    End Sub
    Private Sub PB_Alpha_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Alpha.MouseLeave
        Timer_Photo.Enabled = True
    End Sub
    ''' <summary>
    ''' Checking starts Timer_Lyrics, shows Label2 and hides the lyrics button, and unchecking
    ''' reverses all three. Label2's VisibleChanged handler also calls showlyricsbutton, so the
    ''' explicit call made after the visibility change is the one that decides the button's final
    ''' state.
    ''' </summary>
    Private Sub CB_LyricsAnimation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_LyricsAnimation.CheckedChanged
        If CB_LyricsAnimation.Checked = True Then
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
    ''' Clears the four track labels by assigning Nothing, which leaves them empty.
    ''' </summary>
    Private Sub resetTrackInfo()
        LB_TrackNumber.Text = Nothing
        LB_PlayingSongTitle.Text = Nothing
        LB_TrackPosition.Text = Nothing
        LB_ElapsedTime.Text = Nothing
    End Sub
    ''' <summary>
    ''' Keeps the lyrics button's visibility equal to Label2's whenever Label2's visibility changes.
    ''' </summary>
    Private Sub Label2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.VisibleChanged
        showlyricsbutton(Label2.Visible)
    End Sub
    ''' <summary>
    ''' Opens the zoomed lyric panel, turns on the previous, next and print buttons with animated
    ''' images, and sets RecordLyric to 1 before calling SetLyric(True).
    ''' </summary>
    Private Sub PB_Lyrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Lyrics.Click
        Panel_ZoomedLyric.Visible = True
        Panel_ZoomedLyric.BringToFront()
        PB_PreviousButton.Enabled = True
        PB_PrintButton.Enabled = True
        PB_PreviousButton.Image = System.Drawing.Image.FromFile(ImageFile(PathImages & "JPG\Previous_ani.gif"))
        PB_NextButton.Image = System.Drawing.Image.FromFile(ImageFile(PathImages & "JPG\next_ani.gif"))
        PB_PrintButton.Image = System.Drawing.Image.FromFile(ImageFile(PathImages & "JPG\print_ani.gif"))
        PB_NextButton.Enabled = True
        RecordLyric = 1
        SetLyric(True)
        LB_ShowLyric.BringToFront()
        PlaySound(PathSound & "App\Spacebar.wav", 1)
    End Sub
    Private Sub PB_Lyrics_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Lyrics.MouseEnter
        PlaySound(PathSound & "App\glup.wav", 1)
    End Sub
    ''' <summary>
    ''' Each call moves the button to (171, 75) and brings it to the front before setting its
    ''' visibility, so showing or hiding it also puts it back in that place.
    ''' </summary>
    Sub showlyricsbutton(ByVal GetState As Boolean)
        PB_Lyrics.Location = New Point(171, 75)
        PB_Lyrics.BringToFront()
        PB_Lyrics.Visible = GetState
    End Sub
    ''' <summary>
    ''' Showing the lyric label runs the navigation button's click handler with the same sender and
    ''' arguments.
    ''' </summary>
    Private Sub LB_ShowLyric_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_ShowLyric.VisibleChanged
        If LB_ShowLyric.Visible = True Then
            PB_NavigationButton_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Copies the files selected in LB_Files from TBX_Directory into
    ''' SlideShowPhotos\&lt;category&gt;. A name typed in TBX_CreateCategory takes priority over the
    ''' combo selection, is confirmed first, and gets its folder and combo entry created if needed.
    ''' </summary>
    Private Sub TransferFiles()
        If TBX_CreateCategory.Text <> "" Then
            Dim CDMsg As String = Nothing
            CDMsg = "The files will be copied under a new category! » " & TBX_CreateCategory.Text & ControlChars.NewLine
            CDMsg = CDMsg & "Do you want to continue?" & ControlChars.NewLine
            ' MsgBoxResult.No and DialogResult.No share the value 7, so this comparison matches a
            ' No answer and cancels the transfer.
            Dim ICDAnswer As DialogResult = MsgBox(CDMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If ICDAnswer = DialogResult.No Then Exit Sub
        End If
        If Not IO.Directory.Exists(PathImages & "SlideShowPhotos\" & TBX_CreateCategory.Text) Then
            MkDir(PathImages & "SlideShowPhotos\" & TBX_CreateCategory.Text)
            ' FindStringExact returns -1 when the name is absent, so the category is added only
            ' once.
            If CBX_SelectCategory.FindStringExact(TBX_CreateCategory.Text) <= -1 Then
                CBX_SelectCategory.Items.Add(TBX_CreateCategory.Text)
            End If
        End If
        Dim PathTo As String = Nothing
        If TBX_CreateCategory.Text <> "" Then
            PathTo = TBX_CreateCategory.Text
        Else
            PathTo = CStr(CBX_SelectCategory.SelectedItem)
        End If
        Dim NumberSelected As Integer
        NumberSelected = LB_Files.SelectedItems.Count
        Dim iFileList As Integer = 0
        Dim StrNameRI As String = Nothing
        Dim StrNameN As String = Nothing
        Dim StrName As String = Nothing
        ' The "dd", "MM" and "yy" pieces are zero-padded to two digits each and joined in
        ' day-month-year order into six digits.
        Dim SystemTodayDate As DateTime = DateTime.Today
        '      Day_Month_Year
        Dim Today_Day_2ch As String = SystemTodayDate.ToString("dd")
        SystemTodayDate = DateTime.Today
        Dim Today_Month_2ch As String = SystemTodayDate.ToString("MM")
        SystemTodayDate = DateTime.Today
        Dim Today_Year As String = SystemTodayDate.ToString("yy")

        For iFileList = 0 To NumberSelected - 1
            ' The bar is set to the index before each copy; the caller sets Maximum to the
            ' selection count, so it reaches at most count minus one.
            ProgressBar1.Value = iFileList
            ' The renamed file gets img_, the loop index, the six date digits, the unpadded hour,
            ' minute and second, and the last four characters of the original name. Index 2 at
            ' 9:05:30 with "photo.jpg" gives img_2_ plus the date digits plus "9530.jpg"; the
            ' index keeps names distinct within one run.
            StrNameRI = "img_" & iFileList.ToString & "_" _
           & Today_Day_2ch & Today_Month_2ch & Today_Year _
                & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString _
                & Microsoft.VisualBasic.Right(LB_Files.SelectedItems(iFileList).ToString, 4)
            StrNameN = CStr(LB_Files.SelectedItems(iFileList))
            StrName = If(CB_AutoRename.Checked, StrNameRI, StrNameN)
            If IO.File.Exists(PathImages & "SlideShowPhotos\" & PathTo & "\" & StrName) Then
                ' An existing target is removed only when overwrite is checked; otherwise the file
                ' is left as it is and not copied.
                If CB_Overwrite.Checked = True Then Kill(PathImages & "SlideShowPhotos\" & PathTo & "\" & StrName) Else Continue For
            End If

            If CB_AutoRename.Checked = True Then
                ' File.Copy without overwrite throws if the target exists; the check above has
                ' already deleted the target or skipped the file.
                IO.File.Copy(TBX_Directory.Text & "\" & StrNameN, PathImages & "SlideShowPhotos\" & PathTo & "\" & StrNameRI)
            Else
                IO.File.Copy(TBX_Directory.Text & "\" & StrNameN, PathImages & "SlideShowPhotos\" & PathTo & "\" & StrNameN)
            End If

        Next
        MsgBox("The selected files have already beeen transfered!", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Once a folder is chosen, its path goes into TBX_Directory and its files are listed for
    ''' selection.
    ''' </summary>
    Private Sub BT_BrowseDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
   BT_BrowseDir.Click
        Dim Result As DialogResult

        Result = FolderBrowserDialog1.ShowDialog()

        If Result = DialogResult.OK Then
            TBX_Directory.Text = FolderBrowserDialog1.SelectedPath
            ListFilesUnderDir(FolderBrowserDialog1.SelectedPath, "*.*")
        End If
    End Sub
    ''' <summary>
    ''' Lists the name of every file directly in the folder, not in subfolders. Select All is only
    ''' turned on here when files are found, and is not turned off.
    ''' </summary>
    Private Sub ListFilesUnderDir(ByVal GetDirName As String, ByVal GetFType As String)
        Dim dirinfo As DirectoryInfo = New DirectoryInfo(GetDirName)
        Dim FilesFound As FileInfo() = dirinfo.GetFiles
        LB_Files.Items.Clear()
        Dim fiInfo As FileInfo
        For Each fiInfo In FilesFound
            LB_Files.Items.Add(fiInfo.Name)
        Next
        If LB_Files.Items.Count > 0 Then BT_SelectAll.Enabled = True
    End Sub
    Private Sub BT_ShowAllFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ListFilesUnderDir(TBX_Directory.Text, "*.*")
    End Sub

    ''' <summary>
    ''' The button caption serves as the toggle state: "Select All" selects every item and changes
    ''' the caption to "Deselect", and any other caption clears the selection and restores "Select
    ''' All".
    ''' </summary>
    Private Sub BT_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SelectAll.Click
        Dim i As Integer
        Dim IttemNum As Integer = LB_Files.Items.Count

        If BT_SelectAll.Text = "Select All" Then
            For i = 0 To IttemNum - 1
                LB_Files.SetSelected(i, True)
            Next
            BT_SelectAll.Text = "Deselect"
        Else
            For i = 0 To IttemNum - 1
                LB_Files.SetSelected(i, False)
            Next
            BT_SelectAll.Text = "Select All"
        End If
    End Sub
    ''' <summary>
    ''' The transfer runs synchronously, so the button stays disabled and the bar stays visible
    ''' until every copy and the final message have finished.
    ''' </summary>
    Private Sub BT_Transfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Transfer.Click
        ProgressBar1.Maximum = LB_Files.SelectedItems.Count
        ProgressBar1.Visible = True
        BT_Transfer.Enabled = False
        TransferFiles()
        ProgressBar1.Visible = False
        BT_Transfer.Enabled = True
    End Sub
    ''' <summary>
    ''' Previews by the last three letters of the first selected item: a found "jpg", "gif" or "png"
    ''' is loaded into the picture box, and "wav" is played.
    ''' </summary>
    Private Sub LB_Files_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Files.SelectedIndexChanged
        If LB_Files.SelectedItems.Count > 0 Then
            Dim FileExtension As String = Microsoft.VisualBasic.Right(CStr(LB_Files.SelectedItem), 3).ToLower
            If InStr("jpggifpng", FileExtension) > 0 Then
                PB_SelectedImage.Image = System.Drawing.Image.FromFile(ImageFile(CStr(TBX_Directory.Text & "\" + LB_Files.SelectedItem())))
            ElseIf FileExtension = "wav" Then
                Dim sound As String = CStr(TBX_Directory.Text & "\" + LB_Files.SelectedItem())
                PlaySound(sound, 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the I/O panel for scanning with the transfer panel filling it. When FindScannerDrivers
    ''' returns False, a message is shown and the setup panel replaces the scanner panel.
    ''' </summary>
    Private Sub BT_ScanPictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_ScanPictures.Click
        ShowPanelIO("Scanner")
        Panel_Transfer.Size = New Size(343, 406)
        Panel_Transfer.Height = Panel_IO.Height
        Panel_Transfer.Location = New Point(0, 0)
        Panel_Transfer.Visible = True
        Dim IScannerDriversFound As Boolean = FindScannerDrivers()
        If IScannerDriversFound = False Then
            MsgBox("There are no signed drivers for scanner!", MsgBoxStyle.Critical)
            Panel_Scanner.Visible = False
            Panel_Setup.Visible = True
        End If
    End Sub
    Private Function FindScannerDrivers() As Boolean
    End Function
    ''' <summary>
    ''' Opens the I/O panel for sound import, with the sound panel sized and placed to fill it.
    ''' </summary>
    Private Sub Button2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowPanelIO("Sound")
        Panel_Sound.Size = New Size(343, 406)
        Panel_Sound.Height = Panel_IO.Height
        Panel_Sound.Location = New Point(0, 0)
        Panel_Sound.Visible = True
    End Sub
    ''' <summary>
    ''' Keeps only files whose last three letters, in lower case, occur in the list: "song.MP3"
    ''' gives "mp3" and is kept.
    ''' </summary>
    Private Sub BT_BrowseSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_BrowseSound.Click
        Dim SupportedExtensions As String = "wma,mp3,wav,mp2,mpa,mid,rmi,aif"
        Dim Result As DialogResult

        ' The dialog is shared, so this setting stays on for later picture browsing as well.
        FolderBrowserDialog1.ShowNewFolderButton = True

        Result = FolderBrowserDialog1.ShowDialog()

        If Result = DialogResult.OK Then
            TBX_SoundDirectory.Text = FolderBrowserDialog1.SelectedPath

            LB_Sounds.Items.Clear()
            Dim DirInfo As New DirectoryInfo(TBX_SoundDirectory.Text)
            Dim FilesInfo As FileInfo() = DirInfo.GetFiles
            Dim SoundFile As FileInfo
            For Each SoundFile In FilesInfo
                If InStr(SupportedExtensions, LCase(Microsoft.VisualBasic.Right(SoundFile.Name, 3))) > 0 Then LB_Sounds.Items.Add(SoundFile.Name)
            Next
            If LB_Sounds.Items.Count > 0 Then BT_SoundsSelectAll.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same caption toggle as the picture list, except the caption switches to "Deselect All".
    ''' </summary>
    Private Sub BT_SoundsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SoundsSelectAll.Click

        Dim i As Integer
        Dim IttemNum As Integer = LB_Sounds.Items.Count
        If BT_SoundsSelectAll.Text = "Select All" Then
            For i = 0 To IttemNum - 1
                LB_Sounds.SetSelected(i, True)
            Next
            BT_SoundsSelectAll.Text = "Deselect All"
        Else
            For i = 0 To IttemNum - 1
                LB_Sounds.SetSelected(i, False)
            Next
            BT_SoundsSelectAll.Text = "Select All"
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the picture transfer: the bar's maximum is the selection count, and the button stays
    ''' disabled while the copies run.
    ''' </summary>
    Private Sub BT_SoundTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SoundTransfer.Click
        PB_SoundTransfer.Maximum = LB_Sounds.SelectedItems.Count
        PB_SoundTransfer.Visible = True
        BT_SoundTransfer.Enabled = False
        TransferSoundFiles()
        PB_SoundTransfer.Visible = False
        BT_SoundTransfer.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies the selected sounds from TBX_SoundDirectory into PathSound\Music and stops with an
    ''' error if that folder is missing. PathFrom first holds message text and afterwards the
    ''' destination folder.
    ''' </summary>
    Private Sub TransferSoundFiles()
        Dim PathFrom As String = Nothing
        If Not IO.Directory.Exists(PathSound & "Music\") Then
            PathFrom = "Music file is not exist under the Sounds directory!" & ControlChars.NewLine

            PathFrom = "Fatal evidence! Remove and re-install the application"
            MsgBox(PathFrom, MsgBoxStyle.Critical)
            Exit Sub
        End If
        PathFrom = PathSound & "Music\"


        Dim NumberSelected As Integer
        NumberSelected = LB_Sounds.SelectedItems.Count
        Dim iFileList As Integer = 0
        Dim StrNameRI As String = Nothing
        Dim StrNameN As String = Nothing
        Dim StrName As String = Nothing
        Dim SystemTodayDate As DateTime = DateTime.Today
        '      Day_Month_Year
        Dim Today_Day_2ch As String = SystemTodayDate.ToString("dd")
        SystemTodayDate = DateTime.Today
        Dim Today_Month_2ch As String = SystemTodayDate.ToString("MM")
        SystemTodayDate = DateTime.Today
        Dim Today_Year As String = SystemTodayDate.ToString("yy")

        For iFileList = 0 To NumberSelected - 1
            PB_SoundTransfer.Value = iFileList
            ' Uses the same naming scheme as the pictures, with a Snd_ prefix.
            StrNameRI = "Snd_" & iFileList.ToString & "_" _
               & Today_Day_2ch & Today_Month_2ch & Today_Year _
                    & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString _
                    & Microsoft.VisualBasic.Right(LB_Sounds.SelectedItems(iFileList).ToString, 4)
            StrNameN = CStr(LB_Sounds.SelectedItems(iFileList))
            StrName = If(CB_SoundRenameFiles.Checked, StrNameRI, StrNameN)
            If IO.File.Exists(PathFrom & StrName) Then
                ' As with pictures, an existing file is removed only when overwrite is checked;
                ' otherwise it is left as it is and not copied.
                If CB_SoundOverwriteFiles.Checked = True Then Kill(PathFrom & StrName) Else Continue For
            End If
            If CB_SoundRenameFiles.Checked = True Then
                IO.File.Copy(TBX_SoundDirectory.Text & "\" & StrNameN, PathFrom & StrNameRI)
            Else
                IO.File.Copy(TBX_SoundDirectory.Text & "\" & StrNameN, PathFrom & StrNameN)
            End If
        Next
        MsgBox("The selected files have already beeen transfered!", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' An IComparer for ListView sorting that orders two items by the text of subitem col, which
    ''' defaults to 0, the item's own text.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private col As Integer

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        ''' <summary>
        ''' String.Compare is culture-sensitive. Under On Error Resume Next, a failed cast or a
        ''' missing subitem is ignored and the function returns 0, so such items count as equal.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            On Error Resume Next
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
End Class
End Namespace
