Partial Class HeaderControl
    Inherits System.Windows.Forms.UserControl

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents HeadLabel As System.Windows.Forms.Label
    Friend WithEvents BackImage As System.Windows.Forms.PictureBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(HeaderControl))
        Me.HeadLabel = New System.Windows.Forms.Label()
        Me.BackImage = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'HeadLabel
        '
        Me.HeadLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeadLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeadLabel.ForeColor = System.Drawing.Color.White
        Me.HeadLabel.Location = New System.Drawing.Point(0, 0)
        Me.HeadLabel.Name = "HeadLabel"
        Me.HeadLabel.Size = New System.Drawing.Size(412, 56)
        Me.HeadLabel.TabIndex = 2
        Me.HeadLabel.Text = "     Header Title"
        Me.HeadLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BackImage
        '
        Me.BackImage.Image = CType(resources.GetObject("BackImage.Image"), System.Drawing.Image)
        Me.BackImage.Location = New System.Drawing.Point(84, 100)
        Me.BackImage.Name = "BackImage"
        Me.BackImage.Size = New System.Drawing.Size(13, 46)
        Me.BackImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BackImage.TabIndex = 3
        Me.BackImage.TabStop = False
        Me.BackImage.Visible = False
        '
        'HeaderControl
        '
        Me.Controls.Add(Me.BackImage)
        Me.Controls.Add(Me.HeadLabel)
        Me.Name = "HeaderControl"
        Me.Size = New System.Drawing.Size(420, 46)
        Me.ResumeLayout(False)

    End Sub

End Class
