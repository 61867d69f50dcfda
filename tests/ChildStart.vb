''' <summary>
''' Tests.exe started on its own: the child process of the quit test, since 終　了 ends the
''' process. It opens the main window and presses 終　了.
''' </summary>
Module ChildStart
    Sub Main()
        UI.Click(UI.OpenMain().Quit_cmd)
    End Sub
End Module
