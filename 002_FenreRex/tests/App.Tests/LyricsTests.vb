' The tests share the Player's module state (ConnStr, RecNum...), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LyricsTests

    Private Shared Sub PickPoet(ByVal player As PlayerForm, ByVal poet As String)
        ' Clearing the selection first makes choosing the same poet again a real change, so the
        ' change handler runs each time; DoEvents lets queued messages run before the caller reads
        ' the lists.
        player.Form.CB_SelectPoet.SelectedIndex = -1
        player.Form.CB_SelectPoet.SelectedItem = poet
        Application.DoEvents()
    End Sub

    Private Shared Sub DoubleClickTitle(ByVal player As PlayerForm, ByVal title As String)
        ' The title is selected first, and the double-click handler is then run directly instead
        ' of through a real mouse double-click.
        player.Form.LB_LyricTitles.SelectedItem = title
        player.Run("LB_LyricTitles_DoubleClick")
    End Sub

    Private Shared Sub EnterLyric(ByVal player As PlayerForm, ByVal title As String, ByVal lyric As String, ByVal poet As String)
        ' All three inputs are filled before the save handler runs.
        player.Form.TBX_LyricTitle.Text = title
        player.Form.TBX_Lyric.Text = lyric
        player.Form.CMB_PoetName.Text = poet
        player.Run("PB_AddRecordButton_Click")
    End Sub

    <Fact>
    Public Sub AddModifyDelete_GoThroughTheDataFile_AndAddAfterModifyInserts()
        ' In a multi-resource Using, the resources are disposed in reverse order, so the form is
        ' closed before the data.
        Using data As New PlayerData, player As New PlayerForm
            player.Run("PB_AddButton_Click")
            EnterLyric(player, "Night Train", "rails hum", "Ida Rune")
            ' The saved row is read straight from the data, not from the form.
            Assert.Equal("rails hum", data.Scalar("SELECT Lyric FROM Lyrics WHERE Title='Night Train' AND PoetName='Ida Rune'"))

            ' Modify: close the panel (the poet list is read again), pick the poet, double-click
            ' the title, change the lyric, save.
            player.Run("PB_IOOnOff_Click")
            player.Run("PB_ModifyButon_Click")
            PickPoet(player, "Ida Rune")
            ' At this point the poet has exactly one title.
            Assert.Equal(New Object() {"Night Train"}, player.Form.LB_LyricTitles.Items.Cast(Of Object).ToArray())
            DoubleClickTitle(player, "Night Train")
            Assert.Equal("rails hum", player.Form.TBX_Lyric.Text)
            player.Form.TBX_Lyric.Text = "rails hum low"
            player.Run("PB_AddRecordButton_Click")
            ' Only one row has this title, so the WHERE needs no poet.
            Assert.Equal("rails hum low", data.Scalar("SELECT Lyric FROM Lyrics WHERE Title='Night Train'"))

            ' Add after a modify makes a new row rather than updating the modified one.
            player.Run("PB_AddButton_Click")
            EnterLyric(player, "Day Train", "wheels", "Ida Rune")
            ' The count is compared as a Long; a boxed Integer 2 would not equal 2L.
            Assert.Equal(2L, data.Scalar("SELECT COUNT(*) FROM Lyrics WHERE PoetName='Ida Rune'"))
            ' The modified row is unchanged, so the second save inserted a new row rather than
            ' updating.
            Assert.Equal("rails hum low", data.Scalar("SELECT Lyric FROM Lyrics WHERE Title='Night Train'"))

            ' Delete: double-click a title in delete mode.
            player.Run("PB_IOOnOff_Click")
            player.Run("PB_DeleteButton_Click")
            PickPoet(player, "Ida Rune")
            DoubleClickTitle(player, "Night Train")
            Assert.Equal(0L, data.Scalar("SELECT COUNT(*) FROM Lyrics WHERE Title='Night Train'"))
            ' After the delete, the title list holds only the poet's remaining title.
            Assert.Equal(New Object() {"Day Train"}, player.Form.LB_LyricTitles.Items.Cast(Of Object).ToArray())
        End Using
    End Sub

    ' The Add button's poet prompt counts as an empty poet.
    <Fact>
    Public Sub Add_WithThePoetPromptLeft_IsRefused()
        Using data As New PlayerData, player As New PlayerForm
            ' CMB_PoetName is never set, so it keeps the text the Add button put in it.
            player.Run("PB_AddButton_Click")
            player.Form.TBX_LyricTitle.Text = "No Poet"
            player.Form.TBX_Lyric.Text = "words"
            ' One OK reply is queued for the refusal message; Answered then counts that single
            ' reply.
            player.Answer(DialogResult.OK)
            player.Run("PB_AddRecordButton_Click")
            Assert.Equal(1, player.Answered)
            Assert.Equal(0L, data.Scalar("SELECT COUNT(*) FROM Lyrics WHERE Title='No Poet'"))
        End Using
    End Sub

    <Fact>
    Public Sub PoetList_HoldsEachPoetOnce_AndTitlesFollowThePoet()
        Using data As New PlayerData, player As New PlayerForm
            ' Each poet appears once, although Tomas Weller owns both titles checked below.
            Assert.Equal(New Object() {"Ada Merrow", "Tomas Weller"}, player.Form.CB_SelectPoet.Items.Cast(Of Object).ToArray())
            PickPoet(player, "Tomas Weller")
            Assert.Equal(New Object() {"Orchard Road", "Winter Letter"}, player.Form.LB_LyricTitles.Items.Cast(Of Object).ToArray())
        End Using
    End Sub

    ' On first use, with no lyrics yet, the Player starts with no poet, and the zoomed lyric's
    ' Next stops at the end.
    <Fact>
    Public Sub EmptyLyricsTable_StartsThePlayer_AndTheZoomedLyricStopsAtTheEnd()
        Using data As New PlayerData
            ' The rows are deleted before the form is created, because the poet list is already
            ' filled when the new window opens (count 0 straight after New).
            data.Execute("DELETE FROM Lyrics")
            Using player As New PlayerForm
                Assert.Equal(0, player.Form.CB_SelectPoet.Items.Count)
                player.Run("PB_Lyrics_Click")
                player.Run("PB_NextButton_Click")
                ' RecordLyric stays 0, so Next on an empty table doesn't move past the end.
                Assert.Equal(0, RecordLyric)
            End Using
        End Using
    End Sub

    ' Each tick shows the next record and wraps after the last.
    <Fact>
    Public Sub LyricsRotation_ShowsTheNextLyricAndWraps()
        Using data As New PlayerData, player As New PlayerForm
            ' With RecNum at 3 the tick shows Winter Letter; the next tick wraps to Morning
            ' Harbour and leaves RecNum at 1.
            RecNum = 3
            player.Run("Timer_Lyrics_Tick")
            ' Label2 starts with the title and ends with the poet's name.
            Assert.StartsWith("Winter Letter", player.Form.Label2.Text)
            Assert.EndsWith("Tomas Weller", player.Form.Label2.Text)
            player.Run("Timer_Lyrics_Tick")
            Assert.StartsWith("Morning Harbour", player.Form.Label2.Text)
            Assert.Equal(1, RecNum)
        End Using
    End Sub

    ' Clicking the lyric opens the zoomed view; printing renders it through the PrintPage handler
    ' (here into a preview, the printer being the machine's PDF printer).
    <Fact>
    Public Sub ZoomedLyric_PrintsItsText()
        Using data As New PlayerData, player As New PlayerForm
            ' With RecNum at 0, one tick shows Morning Harbour, the record the wrap above also
            ' lands on.
            RecNum = 0
            player.Run("Timer_Lyrics_Tick")
            player.Run("Label2_Click")
            Assert.True(player.Form.PB_PrintButton.Enabled)
            Assert.StartsWith("Morning Harbour", player.Form.LB_ShowLyric.Text)

            ' pdoc is a non-public instance property, so it is read by reflection.
            Dim pdoc = CType(GetType(Form1).GetProperty("pdoc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(player.Form), Drawing.Printing.PrintDocument)
            Dim preview As New Drawing.Printing.PreviewPrintController
            ' PreviewPrintController draws the pages to in-memory images instead of sending them
            ' to a printer.
            pdoc.PrintController = preview
            pdoc.Print()
            Dim page As Drawing.Image = preview.GetPreviewPageInfo()(0).Image
            ' The page is scaled onto a white 400x500 bitmap and every other pixel is sampled, 200
            ' x 250 = 50,000 samples; more than 20 below half brightness shows that text was
            ' drawn.
            Using bmp As New Drawing.Bitmap(400, 500), g = Drawing.Graphics.FromImage(bmp)
                g.Clear(Drawing.Color.White)
                g.DrawImage(page, 0, 0, 400, 500)
                Dim inked As Integer = 0
                For y As Integer = 0 To 499 Step 2
                    For x As Integer = 0 To 399 Step 2
                        If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then inked += 1
                    Next
                Next
                Assert.True(inked > 20)
            End Using
        End Using
    End Sub

    ' Closing the setup panel saves the Setup row; a new window loads it.
    <Fact>
    Public Sub Setup_SavedOnClose_IsInForceInTheNextWindow()
        Using data As New PlayerData
            Using player As New PlayerForm
                player.Run("PB_SetupButton_Click")
                ' 7 seconds here becomes a Timer_Photo interval of 7000 ms in the next window.
                player.Form.NUD_PhotoDisplayTime.Value = 7
                player.Form.CB_LyricsFloating.Checked = True
                player.Form.CB_PlayRecordedVoice.Checked = True
                ' The panel is closed inside the first window, so the Setup row is saved before
                ' that form is disposed.
                player.Run("PB_IOOnOff_Click")
            End Using
            ' The database value is read back as a Long.
            Assert.Equal(7L, data.Scalar("SELECT PhotoDisplayTime FROM Setup"))
            Using player As New PlayerForm
                Assert.Equal(7D, player.Form.NUD_PhotoDisplayTime.Value)
                Assert.Equal(7000, player.Form.Timer_Photo.Interval)
                Assert.True(player.Form.CB_LyricsFloating.Checked)
                Assert.True(player.Form.CB_PlayRecordedVoice.Checked)
            End Using
        End Using
    End Sub
End Class
