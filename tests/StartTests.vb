''' <summary>
''' The start through INI_write.Main, the key dialog and the main window.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' The settings file beside the program, where a right key would be stored.
    ''' </summary>
    Private ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "SPVB9.ini")

    <Fact>
    Public Sub StartShowsKeyDialogThenMainWindowWithGatedButtonsOff()
        UI.Run(Sub()
                   ' With no settings file the start asks for the key.
                   File.Delete(IniFile)
                   Dim dialogShown As Boolean
                   Dim title As String = Nothing, firstItem As ButtonListBarItem = Nothing
                   Dim categories As Integer, gatedOn As Boolean
                   UI.Answer(Of frmDialogs)(Sub(d)
                                                dialogShown = True
                                                ' Pressing the command button with the key box left
                                                ' as it is.
                                                UI.Click(d.cmdCommand)
                                            End Sub)
                   ' Read while the main window is up, then closed so INI_write.Main can return
                   ' and the asserts run.
                   UI.Answer(Of frmMain)(Sub(m)
                                             title = m.Theme.Text
                                             firstItem = m.barMain.Items(0)
                                             ' The five bars together hold 13 category buttons.
                                             categories = {m.barMain, m.ButtonListBar2, m.ButtonListBar3, m.ButtonListBar4, m.ButtonListBar5}.Sum(Function(bar) bar.Controls.Count)
                                             ' True if any one of the three key-gated buttons is
                                             ' enabled.
                                             gatedOn = m.InitVBS_cmd.Enabled OrElse m.VBSAttach_cmd.Enabled OrElse m.VBS_Run_cmd.Enabled
                                             m.Close()
                                         End Sub)

                   ' The answers set up above act from timers while the windows Main opens are
                   ' shown.
                   INI_write.Main()

                   Assert.True(dialogShown)
                   ' The title ends in the version text, trailing space included.
                   Assert.EndsWith("Version 2.20 ", title)
                   Assert.Equal("フォーム枠類", firstItem.Text)
                   Assert.Equal(3, firstItem.ImageIndex)
                   Assert.Equal(13, categories)
                   Assert.False(gatedOn)
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongKeyStoresNothingAndLeavesTheGateShut()
        UI.Run(Sub()
                   File.Delete(IniFile)
                   Dim gatedOn As Boolean = True
                   UI.Answer(Of frmDialogs)(Sub(d)
                                                ' A key the gate refuses.
                                                d.txtKey.Text = "WRONG-KEY"
                                                UI.Click(d.cmdCommand)
                                            End Sub)
                   UI.Answer(Of frmMain)(Sub(m)
                                             gatedOn = m.InitVBS_cmd.Enabled
                                             m.Close()
                                         End Sub)

                   INI_write.Main()

                   ' A refused key writes no settings file.
                   Assert.False(File.Exists(IniFile))
                   ' The key entered stays different from PasswordKey.
                   Assert.NotEqual(PasswordKey, INpwdkey)
                   Assert.False(gatedOn)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadIniGivesTheStoredValueAndEmptyForAMissingKey()
        Dim file As String = Path.Combine(Data.ScratchFolder(), "test.ini")
        WriteIni("Window", "Left", "120", file)
        WriteIni("Window", "Top", "40", file)
        ' Writing the same key a second time replaces its value.
        WriteIni("Window", "Left", "300", file)

        Assert.Equal("300", ReadINI("Window", "Left", file))
        Assert.Equal("40", ReadINI("Window", "Top", file))
        ' A key that was never written reads back as an empty string.
        Assert.Equal("", ReadINI("Window", "Width", file))
    End Sub

    <Fact>
    Public Sub ItemsAddSkipsEmptySlots()
        UI.Run(Sub()
                   Dim bar As New ButtonListBar()
                   ' Four slots, 0 to 3; slots 1 and 3 stay Nothing.
                   Dim items(3) As ButtonListBarItem
                   items(0) = New ButtonListBarItem("A", 0)
                   items(2) = New ButtonListBarItem("C", 1)
                   ' The whole array is added in one call, empty slots included.
                   bar.Items.Add(items)

                   Assert.Equal({"A", "C"}, bar.Items.Select(Function(i) i.Text))
                   ' One button control for each item that was added.
                   Assert.Equal(2, bar.Controls.Count)
               End Sub)
    End Sub
End Class
