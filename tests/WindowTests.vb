''' <summary>
''' Help, quit, dragging the window and the theme's boxes.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub HelpOpensTheHelpBoxAndItsButtonClosesIt()
        UI.Run(Sub()
                   Dim main As frmMain = UI.OpenMain()
                   Dim help As frmAlert = Nothing
                   UI.Answer(Of frmAlert)(Sub(a)
                                              help = a
                                              UI.Click(a.cmdCommand)
                                          End Sub)

                   UI.Click(main.Help_cmd)

                   Assert.NotNull(help)
                   Assert.False(help.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuitDeletesTempAndEndsTheProcess()
        ' 終　了 ends the process, so it runs in a child (Tests.exe started on its own) with a home of
        ' its own, whose Temp already holds a file.
        Dim home As String = Data.ScratchFolder()
        Dim temp As String = Path.Combine(home, "Templates", "Temp")
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "old.jpg"), "old")
        Dim start As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "Tests.exe") & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home

        Using child As Diagnostics.Process = Diagnostics.Process.Start(start)
            Assert.True(child.WaitForExit(60000))
            Assert.Equal(0, child.ExitCode)
        End Using
        Assert.False(Directory.Exists(temp))
    End Sub

    <Fact>
    Public Sub DraggingTheBackgroundMovesTheWindowWithTheMouse()
        UI.Run(Sub()
                   Dim main As frmMain = UI.OpenMain()
                   UI.WaitFor(Function() False, 500)
                   Dim start As Point = main.Location
                   Dim x As Integer = start.X + 60, y As Integer = start.Y + 40
                   ' A real press on the theme's background between caption and buttons, a first step
                   ' that starts the drag, then a move of 40, 30 and the release.
                   Using mouse As Diagnostics.Process = Diagnostics.Process.Start("xdotool", String.Format("mousemove {0} {1} sleep 0.3 mousedown 1 sleep 0.3 mousemove {2} {3} sleep 0.5 mousemove {4} {5} sleep 0.5 mouseup 1", x, y, x + 1, y + 1, x + 41, y + 31))
                       UI.WaitFor(Function() mouse.HasExited)
                   End Using

                   Assert.True(UI.WaitFor(Function() main.Location = New Point(start.X + 40, start.Y + 30), 3000), "window at " & main.Location.ToString())
               End Sub)
    End Sub

    <Fact>
    Public Sub ThemeBoxesMaximizeRestoreAndMinimizeTheWindow()
        UI.Run(Sub()
                   Dim main As frmMain = UI.OpenMain()
                   Dim normal As Rectangle = main.Bounds
                   ' The maximize box is at the right end of the caption, the minimize box left of it.
                   Dim pressBox = Sub(fromRight As Integer) UI.Raise(main.Theme, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, main.Theme.Width - fromRight, 14, 0))

                   pressBox(18)
                   Assert.True(UI.WaitFor(Function() main.Bounds = Screen.FromControl(main).WorkingArea, 3000))
                   Assert.Equal(main.ClientSize, main.Theme.Size)
                   pressBox(18)
                   Assert.True(UI.WaitFor(Function() main.Bounds = normal, 3000))
                   pressBox(40)
                   Assert.True(UI.WaitFor(Function() main.WindowState = FormWindowState.Minimized, 3000))
               End Sub)
    End Sub
End Class
