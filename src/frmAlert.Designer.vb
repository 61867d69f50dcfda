Partial Class frmAlert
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
	Friend WithEvents cmdCommand As GradiantButton

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblText = New System.Windows.Forms.Label()
		Me.cmdCommand = New NET_VBSpecial9.GradiantButton()
		Me.SuspendLayout()
		'
		'lblText
		'
		Me.lblText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblText.Location = New System.Drawing.Point(16, 16)
		Me.lblText.Name = "lblText"
		Me.lblText.Size = New System.Drawing.Size(440, 150)
		Me.lblText.TabIndex = 0
		Me.lblText.Text = "・左の一覧で分類を選ぶと、その分類の画面イメージが並びます。" & vbCrLf & _
			"・画面イメージをクリックすると、実際の大きさで表示します。" & vbCrLf & _
			"・初期値化：サンプルを作成するフォルダを指定します。" & vbCrLf & _
			"・ＶＢへの取込：最後に表示した画面のサンプルを、指定フォルダへ展開します。" & vbCrLf & _
			"・ＶＢの実行：展開したサンプルを開きます。" & vbCrLf & _
			"・終　了：プログラムを終了します。"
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
		Me.cmdCommand.Location = New System.Drawing.Point(198, 176)
		Me.cmdCommand.Name = "cmdCommand"
		Me.cmdCommand.Size = New System.Drawing.Size(76, 36)
		Me.cmdCommand.TabIndex = 1
		Me.cmdCommand.TextColor = System.Drawing.Color.Black
		Me.cmdCommand.TextColor_Gradiant = System.Drawing.Color.Black
		'
		'frmAlert
		'
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(472, 224)
		Me.Controls.Add(Me.lblText)
		Me.Controls.Add(Me.cmdCommand)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAlert"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ヘルプ"
		Me.ResumeLayout(False)
	End Sub
End Class
