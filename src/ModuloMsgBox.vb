Module ModuloMsgBox
    Public Sub ShowMsg(ByRef Text As String, ByRef Buttons As Short, ByRef Btn1Text As String, ByRef Btn2Text As String, ByRef Btn3Text As String, ByRef Title As String, ByRef Header As String, ByVal Icon As Short, ByRef SecondsToKillme As Short, ByVal ButtonSkin As Short)
        ' Any error while filling the labels is skipped and the dialog is still shown.
        On Error Resume Next
        ' * Shows a MessageBox on a Form (frmmensaje)
        ' * CALL arguments:
        ' *               Text. The text to display on the label lblMensaje
        ' *               Buttons. As to the old MsgBox utility
        ' *               Btn1Text, Btn2Text, Btn3Text. The text to display in the system buttons (may be Vbnullstring "" or " " or Null to leave s/target blank)
        ' *               Title. The text to display in the lblTitle
        ' *               Icon. An integer equivalent to vbOkOnly+vbInformation constant type
        ' *               SecondsToKillme. An integer with the number of seconds the user wants the form to be active
        ' * ATTENTION:
        ' *      There is no return value because it doesn't matter which button was pressed

        frmMensaje.DefInstance.lblText.Text = Text
        frmMensaje.DefInstance.lblTitle.Text = Title
        frmMensaje.DefInstance.lblHeader.Text = Header
        frmMensaje.DefInstance.cmdCommand.ButtonText = Btn1Text

        ' With SecondsToKillme above 0 a timer closes the form after that many seconds.
        Dim KillTimer As New Timer
        If SecondsToKillme > 0 Then
            KillTimer.Interval = SecondsToKillme * 1000
            AddHandler KillTimer.Tick, Sub() frmMensaje.DefInstance.Close()
            KillTimer.Start()
        End If

        ' ShowDialog blocks, so the caller continues only after the form closes. The form has one
        ' button, so Buttons, Btn2Text, Btn3Text and ButtonSkin are not used, and Icon is not: the
        ' picture is the form's own.
        frmMensaje.DefInstance.ShowDialog()  'Show it modally
        KillTimer.Dispose()

    End Sub
End Module
