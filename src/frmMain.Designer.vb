Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Theme As NET_VBSpecial9.Theme
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents GradiantButton3 As NET_VBSpecial9.GradiantButton
    Friend WithEvents InitVBS_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents VBSAttach_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents Help_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents Mente_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents Quit_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents VBS_Run_cmd As NET_VBSpecial9.GradiantButton
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents L2 As System.Windows.Forms.ListView
    Friend WithEvents T1 As System.Windows.Forms.TreeView
    Friend WithEvents im1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents P1 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList00 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents barMain As NET_VBSpecial9.ButtonListBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ButtonListBar2 As NET_VBSpecial9.ButtonListBar
    Friend WithEvents ButtonListBar3 As NET_VBSpecial9.ButtonListBar
    Friend WithEvents ButtonListBar4 As NET_VBSpecial9.ButtonListBar
    Friend WithEvents ButtonListBar5 As NET_VBSpecial9.ButtonListBar

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Theme = New NET_VBSpecial9.Theme()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel()
        Me.InitVBS_cmd = New NET_VBSpecial9.GradiantButton()
        Me.VBSAttach_cmd = New NET_VBSpecial9.GradiantButton()
        Me.GradiantButton3 = New NET_VBSpecial9.GradiantButton()
        Me.Help_cmd = New NET_VBSpecial9.GradiantButton()
        Me.Mente_cmd = New NET_VBSpecial9.GradiantButton()
        Me.Quit_cmd = New NET_VBSpecial9.GradiantButton()
        Me.VBS_Run_cmd = New NET_VBSpecial9.GradiantButton()
        Me.PB1 = New System.Windows.Forms.ProgressBar()
        Me.L2 = New System.Windows.Forms.ListView()
        Me.im1 = New System.Windows.Forms.ImageList(Me.components)
        Me.T1 = New System.Windows.Forms.TreeView()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.P1 = New System.Windows.Forms.PictureBox()
        Me.ImageList00 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ButtonListBar5 = New NET_VBSpecial9.ButtonListBar()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButtonListBar4 = New NET_VBSpecial9.ButtonListBar()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonListBar3 = New NET_VBSpecial9.ButtonListBar()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonListBar2 = New NET_VBSpecial9.ButtonListBar()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.barMain = New NET_VBSpecial9.ButtonListBar()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Theme
        '
        Me.Theme.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Theme.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Theme.Location = New System.Drawing.Point(0, 0)
        Me.Theme.MaxButton = True
        Me.Theme.MinButton = True
        Me.Theme.Name = "Theme"
        Me.Theme.Size = New System.Drawing.Size(1024, 768)
        Me.Theme.TabIndex = 6
        '
        'StatusBar
        '
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusBar.Location = New System.Drawing.Point(20, 738)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(990, 16)
        Me.StatusBar.TabIndex = 8
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 430
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 200
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 200
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 150
        '
        'InitVBS_cmd
        '
        Me.InitVBS_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.InitVBS_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.InitVBS_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InitVBS_cmd.ButtonText = "初期値化"
        Me.InitVBS_cmd.Enabled = False
        Me.InitVBS_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.InitVBS_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.InitVBS_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.InitVBS_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.InitVBS_cmd.ForeColor = System.Drawing.Color.White
        Me.InitVBS_cmd.Location = New System.Drawing.Point(140, 52)
        Me.InitVBS_cmd.Name = "InitVBS_cmd"
        Me.InitVBS_cmd.Size = New System.Drawing.Size(124, 32)
        Me.InitVBS_cmd.TabIndex = 9
        Me.InitVBS_cmd.TextColor = System.Drawing.Color.White
        Me.InitVBS_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'VBSAttach_cmd
        '
        Me.VBSAttach_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.VBSAttach_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.VBSAttach_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VBSAttach_cmd.ButtonText = "ＶＢへの取込"
        Me.VBSAttach_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.VBSAttach_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.VBSAttach_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.VBSAttach_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.VBSAttach_cmd.ForeColor = System.Drawing.Color.White
        Me.VBSAttach_cmd.Location = New System.Drawing.Point(264, 52)
        Me.VBSAttach_cmd.Name = "VBSAttach_cmd"
        Me.VBSAttach_cmd.Size = New System.Drawing.Size(124, 32)
        Me.VBSAttach_cmd.TabIndex = 10
        Me.VBSAttach_cmd.TextColor = System.Drawing.Color.White
        Me.VBSAttach_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'GradiantButton3
        '
        Me.GradiantButton3.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.GradiantButton3.BackColor = System.Drawing.SystemColors.Control
        Me.GradiantButton3.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GradiantButton3.ButtonText = ""
        Me.GradiantButton3.Enabled = False
        Me.GradiantButton3.FillColor = System.Drawing.Color.MediumBlue
        Me.GradiantButton3.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.GradiantButton3.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.GradiantButton3.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.GradiantButton3.ForeColor = System.Drawing.Color.White
        Me.GradiantButton3.Location = New System.Drawing.Point(512, 52)
        Me.GradiantButton3.Name = "GradiantButton3"
        Me.GradiantButton3.Size = New System.Drawing.Size(124, 32)
        Me.GradiantButton3.TabIndex = 11
        Me.GradiantButton3.TextColor = System.Drawing.Color.White
        Me.GradiantButton3.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'Help_cmd
        '
        Me.Help_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Help_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.Help_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Help_cmd.ButtonText = "ヘルプ"
        Me.Help_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.Help_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.Help_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.Help_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.Help_cmd.ForeColor = System.Drawing.Color.White
        Me.Help_cmd.Location = New System.Drawing.Point(636, 52)
        Me.Help_cmd.Name = "Help_cmd"
        Me.Help_cmd.Size = New System.Drawing.Size(124, 32)
        Me.Help_cmd.TabIndex = 12
        Me.Help_cmd.TextColor = System.Drawing.Color.White
        Me.Help_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'Mente_cmd
        '
        Me.Mente_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Mente_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.Mente_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mente_cmd.ButtonText = "メンテナンス"
        Me.Mente_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.Mente_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.Mente_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.Mente_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.Mente_cmd.ForeColor = System.Drawing.Color.White
        Me.Mente_cmd.Location = New System.Drawing.Point(760, 52)
        Me.Mente_cmd.Name = "Mente_cmd"
        Me.Mente_cmd.Size = New System.Drawing.Size(124, 32)
        Me.Mente_cmd.TabIndex = 13
        Me.Mente_cmd.TextColor = System.Drawing.Color.White
        Me.Mente_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'Quit_cmd
        '
        Me.Quit_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Quit_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.Quit_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Quit_cmd.ButtonText = "終　了"
        Me.Quit_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.Quit_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.Quit_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.Quit_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.Quit_cmd.ForeColor = System.Drawing.Color.White
        Me.Quit_cmd.Location = New System.Drawing.Point(884, 52)
        Me.Quit_cmd.Name = "Quit_cmd"
        Me.Quit_cmd.Size = New System.Drawing.Size(125, 32)
        Me.Quit_cmd.TabIndex = 14
        Me.Quit_cmd.TextColor = System.Drawing.Color.White
        Me.Quit_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'VBS_Run_cmd
        '
        Me.VBS_Run_cmd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.VBS_Run_cmd.BackColor = System.Drawing.SystemColors.Control
        Me.VBS_Run_cmd.ButtonFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VBS_Run_cmd.ButtonText = "ＶＢの実行"
        Me.VBS_Run_cmd.FillColor = System.Drawing.Color.MediumBlue
        Me.VBS_Run_cmd.FillColor_Gradiant = System.Drawing.Color.CornflowerBlue
        Me.VBS_Run_cmd.FillColorHover = System.Drawing.Color.RoyalBlue
        Me.VBS_Run_cmd.FillColorHover_Gradiant = System.Drawing.Color.RoyalBlue
        Me.VBS_Run_cmd.ForeColor = System.Drawing.Color.White
        Me.VBS_Run_cmd.Location = New System.Drawing.Point(388, 52)
        Me.VBS_Run_cmd.Name = "VBS_Run_cmd"
        Me.VBS_Run_cmd.Size = New System.Drawing.Size(124, 32)
        Me.VBS_Run_cmd.TabIndex = 15
        Me.VBS_Run_cmd.TextColor = System.Drawing.Color.White
        Me.VBS_Run_cmd.TextColor_Gradiant = System.Drawing.Color.Aqua
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(854, 741)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(144, 12)
        Me.PB1.TabIndex = 24
        '
        'L2
        '
        Me.L2.AllowColumnReorder = True
        Me.L2.AllowDrop = True
        Me.L2.BackColor = System.Drawing.SystemColors.Control
        Me.L2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L2.HideSelection = False
        Me.L2.LabelEdit = True
        Me.L2.LargeImageList = Me.im1
        Me.L2.Location = New System.Drawing.Point(140, 88)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(870, 646)
        Me.L2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.L2.TabIndex = 35
        Me.L2.UseCompatibleStateImageBehavior = False
        '
        'im1
        '
        Me.im1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.im1.ImageSize = New System.Drawing.Size(160, 160)
        Me.im1.TransparentColor = System.Drawing.Color.Transparent
        '
        'T1
        '
        Me.T1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.T1.HideSelection = False
        Me.T1.ItemHeight = 18
        Me.T1.Location = New System.Drawing.Point(176, 536)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(232, 112)
        Me.T1.Sorted = True
        Me.T1.TabIndex = 36
        '
        'Timer2
        '
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.Transparent
        Me.P1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.P1.Location = New System.Drawing.Point(696, 208)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(96, 96)
        Me.P1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.P1.TabIndex = 43
        Me.P1.TabStop = False
        '
        'ImageList00
        '
        Me.ImageList00.ImageStream = CType(resources.GetObject("ImageList00.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList00.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList00.Images.SetKeyName(0, "")
        Me.ImageList00.Images.SetKeyName(1, "")
        Me.ImageList00.Images.SetKeyName(2, "")
        Me.ImageList00.Images.SetKeyName(3, "")
        Me.ImageList00.Images.SetKeyName(4, "")
        Me.ImageList00.Images.SetKeyName(5, "")
        Me.ImageList00.Images.SetKeyName(6, "")
        Me.ImageList00.Images.SetKeyName(7, "")
        Me.ImageList00.Images.SetKeyName(8, "")
        Me.ImageList00.Images.SetKeyName(9, "")
        Me.ImageList00.Images.SetKeyName(10, "")
        Me.ImageList00.Images.SetKeyName(11, "")
        Me.ImageList00.Images.SetKeyName(12, "")
        Me.ImageList00.Images.SetKeyName(13, "")
        Me.ImageList00.Images.SetKeyName(14, "")
        Me.ImageList00.Images.SetKeyName(15, "")
        Me.ImageList00.Images.SetKeyName(16, "")
        Me.ImageList00.Images.SetKeyName(17, "")
        Me.ImageList00.Images.SetKeyName(18, "")
        Me.ImageList00.Images.SetKeyName(19, "")
        Me.ImageList00.Images.SetKeyName(20, "")
        Me.ImageList00.Images.SetKeyName(21, "")
        Me.ImageList00.Images.SetKeyName(22, "")
        Me.ImageList00.Images.SetKeyName(23, "")
        Me.ImageList00.Images.SetKeyName(24, "")
        Me.ImageList00.Images.SetKeyName(25, "")
        Me.ImageList00.Images.SetKeyName(26, "")
        Me.ImageList00.Images.SetKeyName(27, "")
        Me.ImageList00.Images.SetKeyName(28, "")
        Me.ImageList00.Images.SetKeyName(29, "")
        Me.ImageList00.Images.SetKeyName(30, "")
        Me.ImageList00.Images.SetKeyName(31, "")
        Me.ImageList00.Images.SetKeyName(32, "")
        Me.ImageList00.Images.SetKeyName(33, "")
        Me.ImageList00.Images.SetKeyName(34, "")
        Me.ImageList00.Images.SetKeyName(35, "")
        Me.ImageList00.Images.SetKeyName(36, "")
        Me.ImageList00.Images.SetKeyName(37, "")
        Me.ImageList00.Images.SetKeyName(38, "")
        Me.ImageList00.Images.SetKeyName(39, "")
        Me.ImageList00.Images.SetKeyName(40, "")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.barMain)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(16, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(124, 646)
        Me.Panel1.TabIndex = 44
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.ButtonListBar5)
        Me.Panel5.Controls.Add(Me.Button5)
        Me.Panel5.Location = New System.Drawing.Point(-2, 94)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(124, 646)
        Me.Panel5.TabIndex = 9
        '
        'ButtonListBar5
        '
        Me.ButtonListBar5.AutoScroll = True
        Me.ButtonListBar5.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonListBar5.ButtonWidth = 120
        Me.ButtonListBar5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonListBar5.ImageList = Nothing
        Me.ButtonListBar5.Location = New System.Drawing.Point(0, 24)
        Me.ButtonListBar5.Name = "ButtonListBar5"
        Me.ButtonListBar5.Size = New System.Drawing.Size(120, 646)
        Me.ButtonListBar5.TabIndex = 6
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(0, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 24)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "その他部品"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.ButtonListBar4)
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Location = New System.Drawing.Point(-2, 70)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(124, 646)
        Me.Panel4.TabIndex = 8
        '
        'ButtonListBar4
        '
        Me.ButtonListBar4.AutoScroll = True
        Me.ButtonListBar4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonListBar4.ButtonWidth = 120
        Me.ButtonListBar4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonListBar4.ImageList = Nothing
        Me.ButtonListBar4.Location = New System.Drawing.Point(0, 24)
        Me.ButtonListBar4.Name = "ButtonListBar4"
        Me.ButtonListBar4.Size = New System.Drawing.Size(120, 646)
        Me.ButtonListBar4.TabIndex = 6
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(0, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 24)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "オブジェクト【Ⅲ】"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.ButtonListBar3)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Location = New System.Drawing.Point(-2, 46)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(124, 646)
        Me.Panel3.TabIndex = 7
        '
        'ButtonListBar3
        '
        Me.ButtonListBar3.AutoScroll = True
        Me.ButtonListBar3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonListBar3.ButtonWidth = 120
        Me.ButtonListBar3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonListBar3.ImageList = Nothing
        Me.ButtonListBar3.Location = New System.Drawing.Point(0, 24)
        Me.ButtonListBar3.Name = "ButtonListBar3"
        Me.ButtonListBar3.Size = New System.Drawing.Size(120, 646)
        Me.ButtonListBar3.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(0, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 24)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "オブジェクト【Ⅱ】"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.ButtonListBar2)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Location = New System.Drawing.Point(-2, 22)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(124, 646)
        Me.Panel2.TabIndex = 6
        '
        'ButtonListBar2
        '
        Me.ButtonListBar2.AutoScroll = True
        Me.ButtonListBar2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonListBar2.ButtonWidth = 120
        Me.ButtonListBar2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonListBar2.ImageList = Nothing
        Me.ButtonListBar2.Location = New System.Drawing.Point(0, 24)
        Me.ButtonListBar2.Name = "ButtonListBar2"
        Me.ButtonListBar2.Size = New System.Drawing.Size(120, 646)
        Me.ButtonListBar2.TabIndex = 5
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(0, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 24)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "オブジェクト【Ⅰ】"
        '
        'barMain
        '
        Me.barMain.AutoScroll = True
        Me.barMain.BackColor = System.Drawing.SystemColors.ControlDark
        Me.barMain.ButtonWidth = 120
        Me.barMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.barMain.ImageList = Nothing
        Me.barMain.Location = New System.Drawing.Point(0, 24)
        Me.barMain.Name = "barMain"
        Me.barMain.Size = New System.Drawing.Size(120, 646)
        Me.barMain.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 24)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "スタートアップ"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 16)
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.VBS_Run_cmd)
        Me.Controls.Add(Me.Quit_cmd)
        Me.Controls.Add(Me.Mente_cmd)
        Me.Controls.Add(Me.Help_cmd)
        Me.Controls.Add(Me.GradiantButton3)
        Me.Controls.Add(Me.VBSAttach_cmd)
        Me.Controls.Add(Me.InitVBS_cmd)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Theme)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.P1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Magenta
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
