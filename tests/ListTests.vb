''' <summary>
''' The accordion, picking a category, and the preview; with the rules LoadList
''' rests on.
''' </summary>
Public Class ListTests

    ''' <summary>
    ''' Picks the first category of a list, as a click on its button does.
    ''' </summary>
    Private Shared Sub Pick(ByVal bar As ButtonListBar)
        ' Raises OnClick on the bar's first child control through reflection, so no real mouse
        ' press is needed; Controls(0) throws if the bar has no control.
        UI.Click(bar.Controls(0))
    End Sub

    ''' <summary>
    ''' Counts as done only when the list has at least one item and each item has been given an
    ''' image (an ImageIndex of -1 means none), so an empty list never counts as done.
    ''' </summary>
    Private Shared Function ThumbnailsDone(ByVal main As frmMain) As Boolean
        Return main.L2.Items.Count > 0 AndAlso main.L2.Items.Cast(Of ListViewItem)().All(Function(i) i.ImageIndex >= 0)
    End Function

    <Fact>
    Public Sub PickingACategoryUnpacksItsPicturesAndListsThemAsThumbnails()
        UI.Run(Sub()
                   Data.NewImageDB()
                   ' Two Form records whose pictures are 2:1 and 1:2, plus a Menu record that
                   ' picking the Form category must not unpack or list.
                   Data.AddRecord("Form", "wide.jpg", "P1.vbp", "001", "Wide", Data.PictureZip(200, 100, Color.Red), Nothing)
                   Data.AddRecord("Form", "tall.jpg", "P2.vbp", "002", "Tall", Data.PictureZip(60, 120, Color.Blue), Nothing)
                   Data.AddRecord("Menu", "menu.jpg", "P3.vbp", "001", "Menu", Data.PictureZip(50, 50, Color.Green), Nothing)
                   Dim main As frmMain = UI.OpenMain()

                   ' The first bar's first button is the Form category, as the status text
                   ' asserted below shows.
                   Pick(main.barMain)

                   ' The click returns before the thumbnails are all set, so WaitFor pumps
                   ' messages until they are.
                   Assert.True(UI.WaitFor(Function() ThumbnailsDone(main)))
                   ' Exact equality proves each picture is unpacked under its record's FileName
                   ' rather than the TempFig.jpg name inside the zip, and that the Menu record's
                   ' picture never reaches Temp.
                   Assert.Equal({"tall.jpg", "wide.jpg"}, Directory.GetFiles(Data.TempFolder()).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                   ' The list comes out in name order (tall before wide), not in the Memo2 order
                   ' 001 wide, 002 tall.
                   Assert.Equal({"tall.jpg", "wide.jpg"}, main.L2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                   Assert.Equal(2, main.im1.Images.Count)
                   For Each item As ListViewItem In main.L2.Items
                       Dim thumb As Bitmap = DirectCast(main.im1.Images(item.ImageIndex), Bitmap)
                       ' The thumbnail is 160 by 160 whatever the picture's shape: 200×100 and
                       ' 60×120 both end up square.
                       Assert.Equal(New Size(160, 160), thumb.Size)
                       ' The centre pixel (80, 80) lies inside the picture however it is fitted
                       ' into the square, so its colour tells which picture was drawn.
                       Dim centre As Color = thumb.GetPixel(80, 80)
                       ' The loose bounds leave room for the colour drift of JPEG compression.
                       If item.Text = "wide.jpg" Then Assert.True(centre.R > 200 AndAlso centre.B < 80, "wide.jpg thumbnail is " & centre.ToString())
                       If item.Text = "tall.jpg" Then Assert.True(centre.B > 200 AndAlso centre.R < 80, "tall.jpg thumbnail is " & centre.ToString())
                   Next
                   Assert.Equal("フォーム枠類を選択しました。", main.StatusBar.Panels(0).Text)
                   ' The count is 2 because only the two Form records are counted.
                   Assert.Equal("　検索数　：　2", main.StatusBar.Panels(2).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ACategoryWithNoRecordShowsTheNoDataBox()
        UI.Run(Sub()
                   Data.NewImageDB()
                   Dim main As frmMain = UI.OpenMain()
                   Dim title As String = Nothing
                   ' The no-data box is modal and Pick blocks until it closes, so the answer is
                   ' set up first; its timer ticks inside the box's message loop.
                   UI.Answer(Of frmMensaje)(Sub(box)
                                                title = box.lblTitle.Text
                                                UI.Click(box.cmdCommand)
                                            End Sub)

                   ' The second bar is the menu category, which has no record in the fresh
                   ' database.
                   Pick(main.ButtonListBar2)

                   Assert.Equal("登録されているデータが有りません", title)
                   Assert.Equal("メニュー類を選択しました。", main.StatusBar.Panels(0).Text)
                   Assert.Equal(0, main.L2.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ARecordThatIsNotAZipShowsTheUnzipFailureAndTheListingGoesOn()
        UI.Run(Sub()
                   Data.NewImageDB()
                   ' Bytes that are not a zip archive, so unpacking this record fails.
                   Data.AddRecord("Form", "broken.jpg", "P1.vbp", "001", "Broken", Text.Encoding.ASCII.GetBytes("not a zip"), Nothing)
                   Data.AddRecord("Form", "good.jpg", "P2.vbp", "002", "Good", Data.PictureZip(40, 40, Color.Red), Nothing)
                   Dim main As frmMain = UI.OpenMain()
                   Dim messages As New List(Of String)
                   ' A single answer for the single failure message box.
                   UI.AnswerMessage(messages)

                   Pick(main.barMain)

                   Assert.True(UI.WaitFor(Function() ThumbnailsDone(main)))
                   ' Exactly one box came up, and the failing record did not stop the good one
                   ' after it from being listed.
                   Assert.StartsWith("解凍に失敗しました", Assert.Single(messages))
                   Assert.Equal({"good.jpg"}, main.L2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

                   ' A category whose only record fails leaves an empty list, with no other box.
                   Data.AddRecord("Menu", "bad.jpg", "P3.vbp", "001", "Bad", Text.Encoding.ASCII.GetBytes("not a zip"), Nothing)
                   messages.Clear()
                   ' A second answer would catch a second message box if one came, so
                   ' Assert.Single can count it instead of the test stalling; an answer that never
                   ' fires has its timer disposed when Run ends.
                   UI.AnswerMessage(messages)
                   UI.AnswerMessage(messages)
                   Pick(main.ButtonListBar2)
                   Assert.StartsWith("解凍に失敗しました", Assert.Single(messages))
                   ' The only record failed, so nothing is listed.
                   Assert.Equal(0, main.L2.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub PickingTheSameCategoryAgainGivesTheItemsOutOfSightThumbnailsToo()
        UI.Run(Sub()
                   Data.NewImageDB()
                   ' Names 1.jpg to 21.jpg with Memo2 001 to 021; 21 items are more than the list
                   ' shows at once.
                   For n As Integer = 1 To 21
                       Data.AddRecord("Form", n & ".jpg", "P.vbp", n.ToString("000"), "S", Data.PictureZip(20, 20, Color.Red), Nothing)
                   Next
                   Dim main As frmMain = UI.OpenMain()
                   Pick(main.barMain)
                   ' Waiting for Timer2 to stop as well as for the thumbnails makes sure the first
                   ' listing is fully finished before the same category is picked again.
                   Assert.True(UI.WaitFor(Function() ThumbnailsDone(main) AndAlso Not main.Timer2.Enabled))

                   Pick(main.barMain)

                   ' Item 21 (index 20) starts below the list's visible height, so the check after
                   ' it covers items out of sight.
                   Assert.True(main.L2.Items(20).GetBounds(ItemBoundsPortion.Icon).Top > main.L2.Height, "the last item is in sight")
                   Assert.True(UI.WaitFor(Function() ThumbnailsDone(main)), "an item has no thumbnail")
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordsAreTakenInMemo2OrderAndAFileNameAlreadyInTempKeepsTheFirst()
        UI.Run(Sub()
                   Data.NewImageDB()
                   ' Both records use the same file name; Memo2 002 (blue) is added before Memo2
                   ' 001 (red).
                   Data.AddRecord("Form", "same.jpg", "P2.vbp", "002", "Second", Data.PictureZip(40, 40, Color.Blue), Nothing)
                   Data.AddRecord("Form", "same.jpg", "P1.vbp", "001", "First", Data.PictureZip(40, 40, Color.Red), Nothing)
                   Dim main As frmMain = UI.OpenMain()

                   Pick(main.barMain)

                   ' The file in Temp is red, that of Memo2 001, though it was added second:
                   ' records are taken in Memo2 order and a later one does not overwrite a name
                   ' already unpacked.
                   Using kept As New Bitmap(Path.Combine(Data.TempFolder(), "same.jpg"))
                       Assert.True(kept.GetPixel(20, 20).R > 200, "same.jpg holds the picture of Memo2 002")
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub GotoPathWalksTheTreeFromTheRootToTempAndListsItsFiles()
        UI.Run(Sub()
                   Dim main As frmMain = UI.OpenMain()
                   ' A fresh Temp that holds only the files written below.
                   If Directory.Exists(Data.TempFolder()) Then Directory.Delete(Data.TempFolder(), True)
                   Directory.CreateDirectory(Data.TempFolder())
                   Dim note As String = Path.Combine(Data.TempFolder(), "note.txt")
                   ' A file that is not a picture, listed by name and used below for the click.
                   File.WriteAllText(note, "x")
                   ' More pictures than the last category had records (none yet).
                   For Each name As String In {"a.jpg", "b.jpg"}
                       Using picture As New Bitmap(20, 20)
                           picture.Save(Path.Combine(Data.TempFolder(), name), Imaging.ImageFormat.Jpeg)
                       End Using
                   Next
                   ' The root, whose drive part is "", added twice; the last one is taken.
                   main.Add_Drive("")
                   ' The root node is added twice; the path walk must still reach Temp through one
                   ' of them.
                   main.Add_Drive("")

                   ' The path is in the program's backslash form, built on ApriPath.
                   main.GotoPath(ApriPath & "\Temp")

                   Assert.Equal(ApriPath & "\Temp", main.T1.SelectedNode.FullPath)
                   Dim items As List(Of ListViewItem) = main.L2.Items.Cast(Of ListViewItem)().ToList()
                   ' Sorted before comparing, as only which files are listed is checked here, not
                   ' their order.
                   Assert.Equal({"a.jpg", "b.jpg", "note.txt"}, items.Select(Function(i) i.Text).OrderBy(Function(t) t))
                   ' Only the pictures are waited on for thumbnails; note.txt is not a picture.
                   Assert.True(UI.WaitFor(Function() items.Where(Function(i) i.Text.EndsWith(".jpg")).All(Function(i) i.ImageIndex >= 0)))

                   ' Clicking the file that is not a picture reports it and lets the file go.
                   Dim messages As New List(Of String)
                   UI.AnswerMessage(messages)
                   ' The click on the list acts on the focused item.
                   items.First(Function(i) i.Text = "note.txt").Focused = True
                   UI.Click(main.L2)
                   Assert.Single(messages)
                   ' Opening with FileShare.None throws if the program still holds note.txt open,
                   ' so getting through proves the file was let go.
                   Using File.Open(note, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAThumbnailPreviewsThePictureAtItsOwnSize()
        UI.Run(Sub()
                   Data.NewImageDB()
                   Data.AddRecord("Form", "wide.jpg", "P1.vbp", "001", "Wide", Data.PictureZip(200, 100, Color.Red), Nothing)
                   Dim main As frmMain = UI.OpenMain()
                   Pick(main.barMain)
                   Assert.True(UI.WaitFor(Function() ThumbnailsDone(main)))
                   ' The click below acts on the focused item, the one listed picture.
                   main.L2.Items(0).Focused = True
                   Dim pictureSize, windowSize As Size
                   Dim shown As Color
                   UI.Answer(Of frmPreview)(Sub(preview)
                                                ' WaitFor with a condition that never holds just
                                                ' pumps messages for 300 ms so the preview is laid
                                                ' out and painted before it is measured; its False
                                                ' result is ignored.
                                                UI.WaitFor(Function() False, 300)
                                                pictureSize = preview.Picture1.Size
                                                windowSize = preview.Size
                                                ' Pixel (100, 50) is the centre of the 200×100
                                                ' picture, taken from the screen so what is really
                                                ' shown is checked.
                                                shown = UI.ScreenShot(preview.Picture1).GetPixel(100, 50)
                                                preview.Close()
                                            End Sub)

                   UI.Click(main.L2)

                   Assert.Equal(New Size(200, 100), pictureSize)
                   ' The window is 6 pixels wider and 24 taller than the 200×100 picture it holds.
                   Assert.Equal(New Size(206, 124), windowSize)
                   Assert.True(shown.R > 200 AndAlso shown.G < 80, "the preview shows " & shown.ToString())
                   ' The second status panel shows the previewed file's path in backslash form.
                   Assert.Equal(ApriPath & "\Temp\wide.jpg", main.StatusBar.Panels(1).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub EachAccordionHeaderMovesThePanelsSoItsListShows()
        UI.Run(Sub()
                   Dim main As frmMain = UI.OpenMain()
                   Dim tops = Function() New Integer() {main.Panel2.Top, main.Panel3.Top, main.Panel4.Top, main.Panel5.Top}

                   UI.Click(main.Button5)
                   ' With the last header pressed, all four lower headers sit stacked at the top,
                   ' 24 pixels apart from 23.
                   Assert.Equal({23, 47, 71, 95}, tops())
                   UI.Click(main.Button4)
                   ' Each header above the pressed one stays at the top while those below move to
                   ' the bottom, again 24 apart: 616, then 592, 568 and 544 as more move down, so
                   ' the space between holds the chosen list.
                   Assert.Equal({23, 47, 71, 616}, tops())
                   UI.Click(main.Button3)
                   Assert.Equal({23, 47, 592, 616}, tops())
                   UI.Click(main.Button2)
                   Assert.Equal({23, 568, 592, 616}, tops())
                   UI.Click(main.Button1)
                   Assert.Equal({544, 568, 592, 616}, tops())
               End Sub)
    End Sub
End Class
