''' <summary>
''' The key-gated buttons. Each test begins behind the key check: it enables the
''' button itself, as the check would.
''' </summary>
Public Class GatedTests

    ''' <summary>
    ''' An xdg-open first on PATH that records the file it is handed; gives the record's path.
    ''' </summary>
    Private Shared Function FakeOpener() As String
        Dim folder As String = Data.ScratchFolder()
        Dim opener As String = Path.Combine(folder, "xdg-open")
        ' printf '%s' writes the first argument with no newline, so the record can be compared
        ' exactly with the expected path.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & folder & "/opened""" & vbLf)
        ' The script must be executable before any click starts it, and WaitForExit makes sure
        ' chmod has finished.
        Diagnostics.Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Path.Combine(folder, "opened")
    End Function

    ''' <summary>
    ''' ImageDB with one Form record whose VBP zip holds Project1.vbp and Form1.frm, to be unpacked
    ''' into Sample.
    ''' </summary>
    Private Shared Sub SampleRecord()
        Data.NewImageDB()
        ' Its VBP zip holds two files, and Project1.vbp's text is checked after extraction.
        Data.AddRecord("Form", "sample.jpg", "Project1.vbp", "001", "Sample", Data.PictureZip(40, 40, Color.Red),
                       Data.Zip(New Dictionary(Of String, Byte()) From {{"Project1.vbp", Text.Encoding.ASCII.GetBytes("Type=Exe")}, {"Form1.frm", Text.Encoding.ASCII.GetBytes("Begin")}}))
    End Sub

    ''' <summary>
    ''' Opens the main window with the three gated buttons enabled, as the key check would, with
    ''' UseDir at a new folder and the given picture in Temp as the last one previewed; gives the
    ''' folder.
    ''' </summary>
    Private Shared Function OpenBehindTheGate(ByRef main As frmMain, ByVal previewed As String) As String
        main = UI.OpenMain()
        main.InitVBS_cmd.Enabled = True
        main.VBSAttach_cmd.Enabled = True
        main.VBS_Run_cmd.Enabled = True
        Dim output As String = Data.ScratchFolder()
        UseDir = output.Replace("/", "\")
        ' SubNO and UseDir are set afresh, so that no earlier test's values decide where this one
        ' unpacks.
        SubNO = 0
        UseLastDir = ApriPath & "\Temp\" & previewed
        Return output
    End Function

    <Fact>
    Public Sub ChoosingAFolderMakesItUseDirWhileTheTempFolderAndCancelLeaveUseDir()
        UI.Run(Sub()
                   Dim main As frmMain = Nothing
                   OpenBehindTheGate(main, "")
                   Dim chosen As String = Data.ScratchFolder()
                   Dim messages As New List(Of String)

                   ' Each answer is set up before the click that shows the dialog or message it
                   ' answers.
                   UI.AnswerFolder(chosen)
                   UI.AnswerMessage(messages)
                   UI.Click(main.InitVBS_cmd)
                   ' The chosen folder is expected back in backslash form in UseDir, in the
                   ' message and in the status bar.
                   Dim taken As String = chosen.Replace("/", "\")
                   Assert.Equal(taken, UseDir)
                   Assert.Equal("指定フォルダ：" & taken, messages(0))
                   Assert.Equal("　VB作成フォルダ　：　" & taken, main.StatusBar.Panels(0).Text)

                   ' The Temp folder is refused with a message, and UseDir keeps the earlier
                   ' choice.
                   UI.AnswerFolder(Data.TempFolder())
                   UI.AnswerMessage(messages)
                   UI.Click(main.InitVBS_cmd)
                   Assert.Equal("このフォルダーは使用出来ません。", messages(1))
                   Assert.Equal(taken, UseDir)

                   ' Nothing cancels the dialog: no new message is shown, and UseDir and the
                   ' status bar stay as they were.
                   UI.AnswerFolder(Nothing)
                   UI.Click(main.InitVBS_cmd)
                   Assert.Equal(2, messages.Count)
                   Assert.Equal(taken, UseDir)
                   Assert.Equal("　VB作成フォルダ　：　" & taken, main.StatusBar.Panels(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtractUnpacksTheSampleIntoUseDirMemo3ThenIntoSub001()
        UI.Run(Sub()
                   SampleRecord()
                   Dim main As frmMain = Nothing
                   Dim output As String = OpenBehindTheGate(main, "sample.jpg")

                   UI.Click(main.VBSAttach_cmd)
                   Assert.Equal({"Form1.frm", "Project1.vbp"}, Directory.GetFiles(Path.Combine(output, "Sample")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                   Assert.Equal("Type=Exe", File.ReadAllText(Path.Combine(output, "Sample", "Project1.vbp")))

                   ' A second extract of the same record lands in SUB001 under Sample.
                   UI.Click(main.VBSAttach_cmd)
                   Assert.Equal({"Form1.frm", "Project1.vbp"}, Directory.GetFiles(Path.Combine(output, "Sample", "SUB001")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
               End Sub)
    End Sub

    <Fact>
    Public Sub RunHandsTheExtractedProjectToTheOpener()
        UI.Run(Sub()
                   SampleRecord()
                   Dim opened As String = FakeOpener()
                   Dim main As frmMain = Nothing
                   Dim output As String = OpenBehindTheGate(main, "sample.jpg")
                   UI.Click(main.VBSAttach_cmd)

                   UI.Click(main.VBS_Run_cmd)

                   ' The opener runs in its own process, so the test waits for the record to
                   ' appear and be written.
                   Assert.True(UI.WaitFor(Function() File.Exists(opened) AndAlso File.ReadAllText(opened) <> ""))
                   ' The path reaches the opener with "/" separators: the scratch folder, then
                   ' Sample/Project1.vbp.
                   Assert.Equal(output & "/Sample/Project1.vbp", File.ReadAllText(opened))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtractWithNoRecordShowsTheBoxUnpacksNothingAndRunThenDoesNothing()
        UI.Run(Sub()
                   SampleRecord()
                   Dim opened As String = FakeOpener()
                   Dim main As frmMain = Nothing
                   Dim output As String = OpenBehindTheGate(main, "unknown.jpg")
                   Dim title As String = Nothing
                   ' The box is read and then closed by its button, so the click that shows it can
                   ' return.
                   UI.Answer(Of frmMensaje)(Sub(box)
                                                title = box.lblTitle.Text
                                                UI.Click(box.cmdCommand)
                                            End Sub)

                   UI.Click(main.VBSAttach_cmd)
                   UI.Click(main.VBS_Run_cmd)

                   Assert.Equal("登録されているデータが有りません", title)
                   Assert.Empty(Directory.GetFileSystemEntries(output))
                   ' SubNO stays 0 when nothing was unpacked.
                   Assert.Equal(0, SubNO)
                   ' WaitFor must give up with no record file, which means the opener never ran.
                   Assert.False(UI.WaitFor(Function() File.Exists(opened), 1000))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtractOfARecordWithNoSourceShowsTheErrorAndUnpacksNothing()
        UI.Run(Sub()
                   Data.NewImageDB()
                   ' This record has a picture but Nothing for its VBP zip.
                   Data.AddRecord("Form", "nosource.jpg", "Project1.vbp", "001", "NoSource", Data.PictureZip(40, 40, Color.Red), Nothing)
                   Dim main As frmMain = Nothing
                   Dim output As String = OpenBehindTheGate(main, "nosource.jpg")
                   Dim messages As New List(Of String)
                   UI.AnswerMessage(messages)
                   ' A second answer is ready, so that any further message would also land in
                   ' messages, where Assert.Single would catch it.
                   UI.AnswerMessage(messages)

                   UI.Click(main.VBSAttach_cmd)

                   Assert.StartsWith("Error #", Assert.Single(messages))
                   Assert.Empty(Directory.GetFileSystemEntries(output))
                   Assert.Equal(0, SubNO)
               End Sub)
    End Sub
End Class
