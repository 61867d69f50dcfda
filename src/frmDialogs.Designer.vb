Partial Class frmDialogs
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer

	Public WithEvents lblText As System.Windows.Forms.Label
	Public WithEvents txtKey As System.Windows.Forms.TextBox
	Friend WithEvents cmdCommand As GradiantButton

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblText = New System.Windows.Forms.Label()
		Me.txtKey = New System.Windows.Forms.TextBox()
		Me.cmdCommand = New NET_VBSpecial9.GradiantButton()
		Me.SuspendLayout()
		'
		'lblText
		'
		Me.lblText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblText.Location = New System.Drawing.Point(16, 16)
		Me.lblText.Name = "lblText"
		Me.lblText.Size = New System.Drawing.Size(320, 20)
		Me.lblText.TabIndex = 0
		Me.lblText.Text = "キーを入力してください。"
		'
		'txtKey
		'
		Me.txtKey.Location = New System.Drawing.Point(16, 44)
		Me.txtKey.Name = "txtKey"
		Me.txtKey.PasswordChar = "*"c
		Me.txtKey.Size = New System.Drawing.Size(320, 20)
		Me.txtKey.TabIndex = 1
		'
		'cmdCommand
		'
		Me.cmdCommand.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		Me.cmdCommand.ButtonFont = New System.Drawing.Font("MS UI Gothic", 10.0!)
		Me.cmdCommand.ButtonText = "了解"
		Me.cmdCommand.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdCommand.FillColor = System.Drawing.Color.DarkGray
		Me.cmdCommand.FillColor_Gradiant = System.Drawing.Color.DarkGray
		Me.cmdCommand.FillColorHover = System.Drawing.Color.Beige
		Me.cmdCommand.FillColorHover_Gradiant = System.Drawing.Color.Beige
		Me.cmdCommand.Location = New System.Drawing.Point(138, 76)
		Me.cmdCommand.Name = "cmdCommand"
		Me.cmdCommand.Size = New System.Drawing.Size(76, 36)
		Me.cmdCommand.TabIndex = 2
		Me.cmdCommand.TextColor = System.Drawing.Color.Black
		Me.cmdCommand.TextColor_Gradiant = System.Drawing.Color.Black
		'
		'frmDialogs
		'
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(352, 124)
		Me.Controls.Add(Me.lblText)
		Me.Controls.Add(Me.txtKey)
		Me.Controls.Add(Me.cmdCommand)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDialogs"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "キー入力"
		Me.ResumeLayout(False)
	End Sub
End Class
