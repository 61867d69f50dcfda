''' <summary>
''' Lists the stored samples of one category from the database file named by DB_Path. Each record's
''' picture is unpacked into a Temp folder under the templates special folder and shown as a
''' thumbnail. A category button sets Get_Type and calls LoadList, which refills Temp, rebuilds the
''' drive nodes of T1 and calls GotoPath on Temp; the node selection that follows runs
''' T1_AfterSelect, which lists the files through getFiles and starts Timer2. Timer2 draws the
''' thumbnails one by one through GetThumb and adjSize, records each list index in Loaded, and
''' passes each drawn tile through the shared bitmap B into im1. Clicking an item previews it and
''' stores its path in UseLastDir, which GetSource uses to pull the matching record's archive into
''' Temp\VB6.ZIP before Source_Data_UNZIP unpacks it.
''' </summary>
Public Class frmMain
    Dim app_path As String = Environment.CurrentDirectory
    ''' <summary>
    ''' Full path of the selected tree node; Timer2 compares it with the last value it saw and
    ''' restarts its background scan when it changes.
    ''' </summary>
    Public GPath As String
    Public Folder_Num As Integer
    ''' <summary>
    ''' Holds the most recent 160x160 tile drawn by adjSize; GetThumb appends it to im1 right after
    ''' drawing, before the next call replaces it.
    ''' </summary>
    Dim B As Bitmap
    ''' <summary>
    ''' True while GotoPath walks down the tree, so T1_AfterSelect skips listing files for each
    ''' intermediate node; it goes back to False before the last path part and again in GotoPath's
    ''' Finally.
    ''' </summary>
    Dim FastGo As Boolean
    ''' <summary>
    ''' Timer2 runs its background pass only while this is False; T1_AfterSelect sets it False on
    ''' every selection.
    ''' </summary>
    Dim Searching As Boolean
    Dim last_Foldr_Index As Integer
    ''' <summary>
    ''' One flag per list index, set True once Timer2 has handled that item. getFiles and ClearAll
    ''' replace the array, and Timer2 treats a new array as a new list and restarts its scan.
    ''' </summary>
    Dim Loaded() As Boolean
    ''' <summary>
    ''' Divisor applied to stretched thumbnails so that the picture leaves a margin inside the
    ''' 160-pixel frame.
    ''' </summary>
    Dim BorderS As Double = 1.2
    ''' <summary>
    ''' Number of records unpacked by the last LoadList that got past its empty-category check.
    ''' </summary>
    Dim MaxCnt As Integer
    ''' <summary>
    ''' adjSize builds its pens from these colours: colbl for the outer frame and colbs for the
    ''' bottom and right edge lines.
    ''' </summary>
    Dim colts As Color = SystemColors.ControlDark
    Dim coltl As Color = SystemColors.Control
    Dim colbs As Color = SystemColors.ControlDarkDark
    Dim colbl As Color = SystemColors.ControlLightLight

    Public Sub New()
        MyBase.New()
        ' The first instance becomes the shared default instance in two cases: when DefInstance is
        ' creating it, which m_InitializingDefInstance signals, or when this form's type declares
        ' the program's entry point. A failing reflection lookup just leaves no default set.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

#Region " Default Instance Variable Handling "
    Private Shared m_vb6FormDefInstance As frmMain
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns the shared form and creates a new one when none exists or the last one was disposed.
    ''' The flag is raised around the constructor so that New stores the instance itself before this
    ''' getter returns it.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region
    Public FilePath As String
    Public FileSelect As String
    ''' <summary>
    ''' Category code sent as the query parameter in LoadList. The ItemClick handlers set it, and it
    ''' keeps its previous value when a clicked text matches none of their cases.
    ''' </summary>
    Dim Get_Type As String
    Private WithEvents m_cBFF As New cDHBrowseForFolder
    ''' <summary>
    ''' Sets both titles from the same text, then lays Theme over the whole client area. Theme stays
    ''' hidden while it is resized and SethWndRgn is applied with this form, and is shown again
    ''' afterwards.
    ''' </summary>
    Private Sub OnStart()
        Me.Theme.Text = " 超デラックス版 VB.NET作成プログラム　【かっこえーＶＢ.ＮＥＴ】    Version " + "2.20" + " "
        Me.Text = Me.Theme.Text
        Me.Theme.Visible = False
        With Me.Theme
            .Top = 0
            .Left = 0
            .Height = Me.ClientRectangle.Height
            .Width = Me.ClientRectangle.Width
            .SethWndRgn(Me)
            .Visible = True
        End With
    End Sub
    Dim m_sMessage As String = ""
    ''' <summary>
    ''' Startup order matters. The single-instance check runs before anything else, the Temp folder
    ''' exists before any unpack, and the three program buttons are disabled first so that only the
    ''' key check below can enable them.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '二重起動チェック
        If (UBound(Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0) Then
            MsgBox("本システムは既に起動されています。", MsgBoxStyle.Critical)
            End
        End If

        ' Unpacked files live in a Temp folder under the templates special folder. Dir returns an
        ' empty string when that folder does not exist, and only then is it created.
        ApriPath = Me.GetSpecialFolder(CSIDL_TEMPLATES)
        DB_Path = "ImageDB.mdb"
        Dim TempPath As String = ApriPath + "\Temp"
        If Dir(TempPath, FileAttribute.Directory) = "" Then MkDir(TempPath)

        InitVBS_cmd.Enabled = False : VBSAttach_cmd.Enabled = False : VBS_Run_cmd.Enabled = False

        OnStart()
        Me.Show()
        L2.Items.Clear()
        ' Only when INpwdkey equals this value are the folder, fetch and run buttons enabled and a
        ' P appended to the title text.
        If INpwdkey = "XXXX-XXXX-XXXX-XXXX" Then
            Me.Theme.Text = Me.Theme.Text & "P"
            InitVBS_cmd.Enabled = True : VBSAttach_cmd.Enabled = True : VBS_Run_cmd.Enabled = True
        End If
        ' The maintenance button is left disabled and without a caption; its click handler has an
        ' empty body.
        Mente_cmd.Enabled = False
        Mente_cmd.Text = ""
        Menu_Set()
    End Sub
    ''' <summary>
    ''' Resolves a shell folder id to a path. The id list comes back in pidl, its path is written
    ''' into a 128-character buffer, and the text before the first null character is returned. A
    ''' zero pidl leaves the result empty.
    ''' </summary>
    Public Function GetSpecialFolder(ByRef csidl As Integer) As String
        Dim sPath As New Compatibility.VB6.FixedLengthString(128) '128バイトの固定長文字列を宣言
        Dim pidl As Integer
        GetSpecialFolder = ""
        ' The default instance's window handle is passed as the owner window.
        SHGetSpecialFolderLocation(DefInstance.Handle.ToInt32, csidl, pidl)
        If pidl Then
            SHGetPathFromIDList(pidl, sPath.Value)
            GetSpecialFolder = Microsoft.VisualBasic.Left(sPath.Value, InStr(sPath.Value, vbNullChar) - 1)
        End If
    End Function

    ''' <summary>
    ''' Fills the five button bars with category items. Each item's text must match a Case label in
    ''' that bar's ItemClick handler, and each number is an image index into ImageList00.
    ''' </summary>
    Private Sub Menu_Set()
        barMain.ImageList = ImageList00
        Dim mainItems(1) As ButtonListBarItem
        ' Only the texts added in this method appear in the bars, so Case labels in the handlers
        ' that have no matching text here are not reached from these items.
        mainItems(0) = New ButtonListBarItem("フォーム枠類", 3)
        barMain.Items.Add(mainItems)
        ButtonListBar2.ImageList = ImageList00
        Dim bar2Items(5) As ButtonListBarItem
        bar2Items(0) = New ButtonListBarItem("メニュー類", 29)
        bar2Items(1) = New ButtonListBarItem("コマンドボタン類", 2)
        bar2Items(2) = New ButtonListBarItem("フレーム類", 34)
        bar2Items(3) = New ButtonListBarItem("パネル類", 5)
        bar2Items(4) = New ButtonListBarItem("プログレスバー類", 32)
        ButtonListBar2.Items.Add(bar2Items)
        ButtonListBar3.ImageList = ImageList00
        Dim bar3Items(4) As ButtonListBarItem
        bar3Items(0) = New ButtonListBarItem("ラベル・テキスト類", 6)
        bar3Items(1) = New ButtonListBarItem("メッセージボックス類", 8)
        bar3Items(2) = New ButtonListBarItem("チェックボックス類", 21)
        bar3Items(3) = New ButtonListBarItem("オプションボタン類", 22)
        ButtonListBar3.Items.Add(bar3Items)
        ButtonListBar4.ImageList = ImageList00
        Dim bar4Items(2) As ButtonListBarItem
        bar4Items(0) = New ButtonListBarItem("コンボボックス類", 35)
        bar4Items(1) = New ButtonListBarItem("スクロールバー類", 40)
        ButtonListBar4.Items.Add(bar4Items)
        ButtonListBar5.ImageList = ImageList00
        Dim bar5Items(1) As ButtonListBarItem
        bar5Items(0) = New ButtonListBarItem("その他", 14)
        ButtonListBar5.Items.Add(bar5Items)
        ' The panels start stacked at the bottom, the same layout that Button1 restores.
        Panel2.Top = 544
        Panel3.Top = 568
        Panel4.Top = 592
        Panel5.Top = 616
    End Sub

    Private Sub Menu_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs the same cleanup and exit as the quit button.
        Quit_cmd_Click(Quit_cmd, Nothing)
    End Sub

    ''' <summary>
    ''' Enables the fetch and run buttons, then asks for the target folder through the classic
    ''' browse dialog. The dialog is rooted at the desktop and lists files as well as folders.
    ''' </summary>
    Private Sub InitVBS_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitVBS_cmd.Click
        Dim lBrowsetype As cDHBrowseForFolder.BROWSE_TYPE
        Dim lDefaultFolder As cDHBrowseForFolder.FOLDER_TYPE
        lDefaultFolder = cDHBrowseForFolder.FOLDER_TYPE.CSIDL_DESKTOP
        lBrowsetype = cDHBrowseForFolder.BROWSE_TYPE.BrowseForEverything

        Cursor.Current = Cursors.WaitCursor

        VBSAttach_cmd.Enabled = True
        VBS_Run_cmd.Enabled = True

        Cursor.Current = Cursors.Default

        m_sMessage = "かっこえーＶＢ．ＮＥＴを作成するフォルダを指定"

        With m_cBFF
            .StartDir = "C:\"
            .UseNewUI = False
            .EditBox = False

            Dim Chosen As String = .BrowseForFolder(Me.Handle.ToInt32, m_sMessage, lBrowsetype, lDefaultFolder)
            ' An empty result means the dialog was cancelled, and nothing changes.
            If Len(Chosen) = 0 Then
            Else
                ' The returned path loses its last character before use. Only a folder that is
                ' taken becomes UseDir; cancel and the refused Temp folder leave it as it was.
                Chosen = Mid(Chosen, 1, Len(Chosen) - 1)

                '保存フォルダー指定
                If Chosen = ApriPath + "\Temp" Then
                    MessageBox.Show("このフォルダーは使用出来ません。")
                Else
                    UseDir = Chosen
                    MsgBox("指定フォルダ：" & UseDir)
                    ' Status panel 0 shows the chosen folder until a category click overwrites it.
                    DefInstance.StatusBar.Panels(0).Text = "　VB作成フォルダ　：　" & UseDir
                    InitVBS_cmd_MouseLeave(InitVBS_cmd, Nothing)
                End If
            End If
        End With
    End Sub

    Private Sub Quit_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit_cmd.Click
        ' Errors are ignored so that a locked or absent Temp folder cannot stop the exit.
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        ' The files go first because RmDir only removes an empty folder. Any failure is passed
        ' over, and the close still runs.
        Kill(ApriPath + "\Temp\*.*")
        RmDir(ApriPath + "\Temp")

        DefInstance.Close()
        ' End then stops the program, so nothing after this handler runs.
        DefInstance.Dispose()

        Cursor.Current = Cursors.Default

        Quit_cmd_MouseLeave(Quit_cmd, Nothing)
        End
    End Sub
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' The window is dragged only while the left button is held.
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' Releasing the mouse capture and sending a non-client button-down on the caption makes
        ' Windows treat the press as a title-bar grab, so the borderless form moves with the
        ' mouse.
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub Mente_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mente_cmd.Click

    End Sub

    Private Sub VBS_Run_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VBS_Run_cmd.Click
        Dim ProgRun As String

        Cursor.Current = Cursors.WaitCursor

        ' The target is SubPath joined with the program name from the last successful GetSource;
        ' nothing is opened while that name is empty.
        ProgRun = SubPath + "\" + GetVBP_Name

        If GetVBP_Name <> "" Then
            ' The shell Open verb starts the file with whatever program is registered for its
            ' type, using ApriPath as the working folder.
            ShellExecute(Me.Handle.ToInt32, "Open", ProgRun, "", ApriPath, SW_SHOWNORMAL)
            VBS_Run_cmd_MouseLeave(VBS_Run_cmd, Nothing)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub VBSAttach_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VBSAttach_cmd.Click
        Dim Stats As Integer
        Cursor.Current = Cursors.WaitCursor
        ' The archive is unpacked only when GetSource reports success through Stats.
        GetSource(Stats)
        If Stats = 0 Then
            Source_Data_UNZIP()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets Stats to 0 when the sample was written to Temp\VB6.ZIP, and to 1 when no record
    ''' matches or a step fails. When no record matches GetVBP_Name is cleared, so the run button
    ''' does nothing.
    ''' </summary>
    Public Sub GetSource(ByRef Stats As Integer)
        Dim Db As New ADODB.Connection
        Dim Rs As ADODB.Recordset
        Dim Sm As ADODB.Stream
        Dim Cmd As ADODB.Command

        Dim SvFile As String

        On Error GoTo err_

        ' The database file sits beside the executable. The record is chosen by a parameter
        ' holding Get_FileName of UseLastDir, the path that L2_Click stored, and appending an
        ' empty string turns Nothing into an empty value.
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\" + DB_Path + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        Rs = New ADODB.Recordset
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = Db
        Cmd.CommandText = "Select * from imagenet9 where FileName = ?"
        Cmd.Parameters.Append(Cmd.CreateParameter("FileName", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Get_FileName(UseLastDir) & ""))
        Rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Rs.EOF Then
            Db.Close()
            Cursor.Current = Cursors.Default
            ModuloMsgBox.ShowMsg("", 1, "了解", "いいえ", "キャンセル", "登録されているデータが有りません", "超ﾃﾞﾗｯｸｽ版VB.NET作成ﾌﾟﾛｸﾞﾗﾑ" & vbCrLf & "【かっこえーＶＢ.ＮＥＴ】", 18, 0, 3)
            Me.StatusBar.Panels(3).Text = ""
            GetVBP_Name = ""
            Stats = 1
            Exit Sub
        End If

        Sm = New ADODB.Stream
        Sm.Type = ADODB.StreamTypeEnum.adTypeBinary

        ' After the EOF check this branch always runs, and only the first matching record is read;
        ' later records with the same FileName are ignored.
        If Rs.EOF = False Then
            ' Memo1 gives the program name that the run button opens, and Memo3 sets GetDir.
            GetVBP_Name = Rs.Fields("Memo1").Value
            GetDir = Rs.Fields("Memo3").Value

            Sm.Open()
            ' The bytes of the VBP field pass through a binary stream and overwrite any earlier
            ' Temp\VB6.ZIP.
            Sm.Write(Rs.Fields("VBP").Value)
            SvFile = ModApi.ApriPath & "\Temp\VB6.ZIP"
            Sm.SaveToFile(SvFile, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
            Sm.Close()
        End If

        Rs.Close()
        Db.Close()
        Stats = 0
        Exit Sub
err_:
        MsgBox("Error #" & Err.Number & vbCrLf & Err.Description, , "Load Image Error")
        ' A failed step leaves no archive of this record to unpack.
        Stats = 1
        Exit Sub
    End Sub

    Private Sub Help_cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help_cmd.Click
        ' The help form is shown modally, so this form waits until it closes.
        frmAlert.DefInstance.ShowDialog()
    End Sub

    Private Sub Help_cmd_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Help_cmd.MouseMove

    End Sub

    ''' <summary>
    ''' InitVBS_cmd_Click calls this handler directly after a folder is taken; because the body is
    ''' empty, the call has no effect.
    ''' </summary>
    Private Sub InitVBS_cmd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles InitVBS_cmd.MouseLeave

    End Sub

    Private Sub InitVBS_cmd_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InitVBS_cmd.MouseMove

    End Sub


    ''' <summary>
    ''' Rebuilds Temp from every record of the category in Get_Type, ordered by Memo2, then points
    ''' the tree at Temp so that the new files are listed. On Error Resume Next passes over errors
    ''' in any step, and the following steps still run.
    ''' </summary>
    Public Sub LoadList()
        Dim Db As ADODB.Connection
        Dim TempFile As String
        Dim Rk As Integer
        Dim rn As Integer
        Dim Sm As ADODB.Stream
        Dim Rs As ADODB.Recordset
        Dim Cmd As ADODB.Command

        On Error Resume Next

        Me.StatusBar.Panels(2).Text = ""
        L2.Items.Clear()

        ' Clearing Temp first keeps the previous category's pictures out of the new listing.
        Kill(ApriPath + "\Temp\*.*")

        Db = New ADODB.Connection
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\" + DB_Path + ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        Rs = New ADODB.Recordset

        Cmd = New ADODB.Command
        Cmd.ActiveConnection = Db
        Cmd.CommandText = "Select * from imagenet9 where category = ? order by Memo2"
        Cmd.Parameters.Append(Cmd.CreateParameter("category", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Get_Type & ""))

        Rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' An empty category shows a notice and returns with the list and Temp already cleared and
        ' the tree left as it was.
        If Rs.EOF Then
            Db.Close()
            Cursor.Current = Cursors.Default
            ModuloMsgBox.ShowMsg("", 1, "了解", "いいえ", "キャンセル", "登録されているデータが有りません", "超ﾃﾞﾗｯｸｽ版VB.NET作成ﾌﾟﾛｸﾞﾗﾑ" & vbCrLf & "【かっこえーＶＢ.ＮＥＴ】", 18, 0, 3)
            Me.StatusBar.Panels(3).Text = ""
            Exit Sub
        End If


        Sm = New ADODB.Stream
        Sm.Type = ADODB.StreamTypeEnum.adTypeBinary

        rn = 0

        ' The bar's maximum is the record count, and its value rises by one per record; three
        ' records give the values 1, 2 and 3.
        PB1.Maximum = Rs.RecordCount
        PB1.Visible = True

        Do While Rs.EOF = False
            Sm.Open()
            Sm.Write(Rs.Fields("BinData").Value)
            ' Every record reuses the same archive name; deleting it after the unpack gives the
            ' next record a fresh file.
            TempFile = ApriPath + "\Temp\ImageVB6.ZIP"
            Sm.SaveToFile(TempFile, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
            Sm.Close()
            Image_Data_UNZIP()
            Kill(ApriPath + "\Temp\ImageVB6.ZIP")
            ' The unpacked picture, expected as TempFig.jpg, is renamed to the record's FileName,
            ' which is the name the list later shows.
            Rename(ApriPath + "\Temp\TempFig.jpg", ApriPath + "\Temp\" & Rs.Fields("FileName").Value)
            PB1.Value = rn + 1
            rn = rn + 1
            Rs.MoveNext()
        Loop

        MaxCnt = rn

        Rs.Close()
        Db.Close()

        ' A blank 160x160 bitmap stands in B until the first thumbnail is drawn.
        B = New Bitmap(160, 160, Imaging.PixelFormat.Format24bppRgb)

        Application.DoEvents()

        ' The drive nodes are made anew on every call.
        Dim Drives() As String
        Drives = System.IO.Directory.GetLogicalDrives

        T1.Nodes.Clear()
        For Rk = 0 To UBound(Drives)
            ' A drive string such as C:\ splits at the backslash into C:, the node text that
            ' GotoPath compares against.
            Add_Drive(Split(Replace(Drives(Rk), "/", "\"), "\")(0))
        Next

        '最初のディレクトリ
        TempFile = ApriPath + "\Temp"

        ' Selecting the Temp node raises T1_AfterSelect, which lists the unpacked files and starts
        ' the thumbnail timer.
        GotoPath(TempFile)

        ' The record count is shown with the ##0 pattern, so 0 prints as 0 and 12 prints as 12.
        Me.StatusBar.Panels(2).Text = "　検索数　：　" & Microsoft.VisualBasic.Compatibility.VB6.Format(rn, "##0")

        PB1.Visible = False
        Exit Sub

err_:
        MsgBox("Error #" & Err.Number & vbCrLf & Err.Description, , "Load Image Error")
        Resume Next
    End Sub

    ''' <summary>
    ''' Fills node N with the names of the folders in Path, which must end in a backslash. With once
    ''' False it also probes each new child with once True. A child then gets a child of its own,
    ''' and with it an expand marker, only when it contains at least one folder.
    ''' </summary>
    Public Sub getSubFolders(ByVal Path As String, ByVal N As TreeNode, Optional ByVal once As Boolean = False)
        On Error GoTo getit

        ' A node whose subtree holds more than one node and whose first child is not the <>
        ' placeholder has been read before and is left alone. A fresh drive node holds only <> and
        ' is read.
        If N.GetNodeCount(True) > 1 AndAlso N.Nodes(0).Text <> "<>" Then
            Exit Sub
        End If

        Dim attr As FileAttribute
        Dim A As Integer

        ' Dir with these attributes returns files as well as folders, so each name is checked with
        ' GetAttr below.
        Dim z As String = Dir(Path, FileAttribute.Directory Or FileAttribute.Hidden Or FileAttribute.System)

        N.Nodes.Clear()

        Do Until z = ""
            attr = GetAttr(Path & z)

            If attr And FileAttribute.Directory Then
                N.Nodes.Add(z)
                ' With once True, the first folder found is enough to make the node expandable,
                ' and the rest are not read.
                If once = True Then
                    Exit Do
                End If
            End If

            z = Dir()
        Loop

        If once = False Then
            For A = 0 To N.GetNodeCount(False) - 1
                ' FullPath joins node texts with backslashes, so under drive C: a child named
                ' Windows is probed as C:\Windows\.
                getSubFolders(N.Nodes(A).FullPath & "\", N.Nodes(A), True)
            Next
        End If
' Any error ends the method quietly, keeping whatever nodes were added so far.
getit:
    End Sub

    ''' <summary>
    ''' Adds one list item per file in Path. With the ReadOnly attribute, Dir returns normal and
    ''' read-only files but not folders. For a drive node Path is C:, which gives the pattern
    ''' C:\*.*.
    ''' </summary>
    Public Sub getFiles(ByVal Path As String)
        On Error GoTo doneGettingFiles

        Dim z As String

        z = Dir(Path & "\*.*", FileAttribute.ReadOnly)
        Do Until z = ""
            add_item(Path, z)
            z = Dir()
        Loop

        ' Loaded gets a slot for each file just listed, and one more.
        ReDim Loaded(L2.Items.Count)

doneGettingFiles:
        ' A folder with no files leaves nothing to focus.
        If L2.Items.Count > 0 Then L2.Items(0).Focused = True
    End Sub

    ''' <summary>
    ''' The &lt;&gt; child gives the new drive node an expand marker before its folders are read;
    ''' getSubFolders replaces it on the first expand.
    ''' </summary>
    Public Sub Add_Drive(ByVal Path As String)
        Dim NewNode As New TreeNode

        T1.Nodes.Add(NewNode)
        NewNode.Text = Path
        NewNode.SelectedImageIndex = NewNode.ImageIndex

        NewNode.Nodes.Add("<>").ImageIndex = 2
    End Sub

    Private Sub add_item(ByVal path As String, ByVal File_Name As String)
        AddThumbItem(path + "\" + File_Name, -1)
    End Sub

    ''' <summary>
    ''' The list item's text is GetSlash of the path, and the constructor makes that text subitem 0.
    ''' AddRange therefore puts three ... entries at indexes 1 to 3, the full path at 4, and two
    ''' blanks after it. GetThumb, Timer2 and L2_Click all read the path from index 4.
    ''' </summary>
    Private Sub AddThumbItem(ByVal path As String, Optional ByVal ImageIndex As Integer = -1)
        Dim itm As New ListViewItem(GetSlash(path))
        Dim s() As String = Split(("..." & ";" & "..." & ";" & "..." & ";" & path & ";" & " " & ";" & " "), ";")

        itm.SubItems.AddRange(s)
        L2.Items.Add(itm)
    End Sub

    ''' <summary>
    ''' Resets the thumbnail images, the preview picture and the list, and gives Loaded a fresh
    ''' two-slot array.
    ''' </summary>
    Public Sub ClearAll()
        im1.Images.Clear()
        Folder_Num = 0
        P1.Image = Nothing
        L2.Items.Clear()
        ReDim Loaded(1)
    End Sub

    ''' <summary>
    ''' Loads the file behind list item i into P1, lets adjSize draw it into B, adds B to im1 and
    ''' points the item at that last image. Errors are ignored, so a file that is not a picture
    ''' leaves P1 empty and the item without a thumbnail.
    ''' </summary>
    Private Sub GetThumb(ByVal i As Integer)
        On Error Resume Next

        Dim FPath As String
        Dim h As System.IO.FileStream

        FPath = L2.Items(i).SubItems(4).Text

        P1.Image = Nothing
        h = New System.IO.FileStream(FPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        P1.Image = Image.FromStream(h)

        h.Close()

        Application.DoEvents()

        If P1.Image IsNot Nothing Then

            adjSize(True)

            im1.Images.Add(B)

            L2.Items(i).ImageIndex = im1.Images.Count - 1

            Dim wasSelected As Boolean
            wasSelected = L2.Items(i).Selected
            ' Flipping Selected and back leaves the selection as it was; the round trip makes the
            ' list update the item with its new image.
            L2.Items(i).Selected = Not wasSelected
            L2.Items(i).Selected = wasSelected

        End If

    End Sub

    ''' <summary>
    ''' Draws P1's image into a new 160x160 bitmap B. In stretch mode it paints a framed tile with a
    ''' shaded bottom and right edge behind the picture and shrinks the picture by BorderS.
    ''' Otherwise the tile is cleared to im1's transparent colour, and the picture keeps its fitted
    ''' size.
    ''' </summary>
    Private Sub adjSize(Optional ByVal Stretch_Image As Boolean = True)
        Dim GR As Graphics

        Dim D As Double
        Dim W As Integer
        Dim H As Integer
        Dim top As Integer
        Dim Left_t As Integer

        Dim framePen As System.Drawing.Pen
        Dim p2 As System.Drawing.Pen
        Dim p3 As System.Drawing.Pen
        Dim p4 As System.Drawing.Pen

        Dim R1 As Rectangle
        Dim R2 As Rectangle

        D = 1

        H = 160
        W = 160

        framePen = New System.Drawing.Pen(colbl)
        p2 = New System.Drawing.Pen(colts)
        p3 = New System.Drawing.Pen(coltl)
        p4 = New System.Drawing.Pen(colbs)

        B = New Bitmap(W, H, Imaging.PixelFormat.Format32bppPArgb)
        GR = Graphics.FromImage(B)

        If Stretch_Image = True Then
            ' D is the larger of P1's height and width divided by 160, so dividing both sides by D
            ' brings the longer side to 160.
            If Me.P1.Height > Me.P1.Width Then
                D = Me.P1.Height / H
            Else
                D = Me.P1.Width / W
            End If

            GR.Clear(SystemColors.Control)

        Else
            GR.Clear(im1.TransparentColor)

        End If

        ' W takes the picture's width and H its height, scaled by D so the longer side becomes
        ' 160. In stretch mode both then shrink by BorderS. Example: a 200x100 picture gives D =
        ' 200/160 = 1.25, W = 160 and H = 80, then W = 133 and H = 67 after dividing by 1.2.
        W = Me.P1.Width / D
        H = Me.P1.Height / D

        If Stretch_Image = True Then
            W = W / BorderS
            H = H / BorderS
        End If

        ' The picture is centred in the tile. With W 133 and H 67, top is (160-67)/2 = 46.5 and
        ' left is (160-133)/2 = 13.5, which the Integer conversion rounds to the even values 46
        ' and 14.
        top = (160 - H) / 2
        Left_t = (160 - W) / 2

        R1 = New Rectangle(Left_t, top, W, H)
        R2 = New Rectangle(0, 0, 160, 160)

        ' Inflating by -1 trims a pixel from each side, so (14, 46, 133, 67) becomes (15, 47, 131,
        ' 65) and the picture stays inside the frame lines.
        R1.Inflate(-1, -1)

        framePen.Width = 1.5
        p2.Width = 1.5

        If Me.P1.Image IsNot Nothing Then
            If Stretch_Image Then
                ' The 160x160 brush from GetBrush replaces p3's brush and fills the whole tile
                ' before the frame is drawn over it.
                p3.Brush = GetBrush(160, 160)

                GR.FillRectangle(p3.Brush, 0, 0, 160, 160)
                GR.DrawRectangle(framePen, R2)
                ' These two lines in colbs run along the last column and the last row, giving the
                ' tile its lower and right edges.
                GR.DrawLine(p4, 160 - 1, 0, 160 - 1, 160)
                GR.DrawLine(p4, 0, 160 - 1, 160, 160 - 1)
            End If

            GR.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed

            GR.DrawImage(Me.P1.Image, R1)
            GR.Dispose()

            ' Clearing P1 means the next GetThumb starts from an empty picture box, so a failed
            ' load cannot reuse this image.
            Me.P1.Image = Nothing

            Application.DoEvents()

        End If

        GR.Dispose()
    End Sub

    ''' <summary>
    ''' Selects the drive node for path, then walks down one path part at a time. Each selection
    ''' raises T1_AfterSelect, which expands the node and so loads its folders through AfterExpand,
    ''' letting the next part be found. FastGo keeps those intermediate selections from listing
    ''' files.
    ''' </summary>
    Public Sub GotoPath(ByVal path As String)
        Dim i As Integer, bits() As String

        ' "C:" becomes "C:\" so the drive, the part before the first separator, is still found.
        ' Splitting "D:\A\Temp" gives "D:", "A" and "Temp"; "\home\Temp" gives "", "home" and "Temp".
        If Microsoft.VisualBasic.Right(path, 1) = ":" Then
            path = path & "\"
        End If

        FastGo = True

        Try

            ' Every matching drive node is selected in turn. When a drive was added more than
            ' once, the last match wins.
            For i = 0 To T1.GetNodeCount(False) - 1
                ' The drive part is compared without regard to case, while the folder parts below
                ' it are compared exactly.
                If Split(Replace(path, "/", "\"), "\")(0).ToLower = T1.Nodes(i).Text.ToLower Then
                    T1.SelectedNode = T1.Nodes(i)
                End If
            Next

            bits = Split(path, "\")
            For i = 0 To bits.Length - 1
                ' FastGo turns False before the last part is matched, so only that selection lists
                ' files. For C:\Temp the parts are C: and Temp: C: matches no child, Temp does,
                ' and its files are listed. When the last part matches no child, no listing
                ' happens.
                If i = bits.Length - 1 Then FastGo = False

                For c As Integer = 0 To T1.SelectedNode.GetNodeCount(False) - 1
                    If T1.SelectedNode.Nodes(c).Text = bits(i) Then
                        T1.SelectedNode = T1.SelectedNode.Nodes(c)
                        Application.DoEvents()
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception
            ' If no drive matched, SelectedNode can be Nothing and the walk throws; the error is
            ' reported with a beep and a message.
            Beep()
            MsgBox(Err.Description)
        Finally
            FastGo = False
        End Try

    End Sub

    ''' <summary>
    ''' Loads thumbnails in two passes per tick. The first pass handles every unloaded item whose
    ''' icon lies inside the visible list area, scanning from the last item up. The second loads at
    ''' most one more item, starting from a running position i. The timer is stopped while it works
    ''' and restarted at the end until the whole list has been scanned.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False

        Static prevGPath As String
        Static prevLoaded() As Boolean
        ' scanDone is local and False on every tick. It turns True only once i has passed the last
        ' item, and that is what stops the timer for good.
        Dim scanDone As Boolean

        ' With an empty list, the timer stays off until T1_AfterSelect starts it again.
        If (L2.Items.Count < 1) And Searching = False Then Exit Sub

        Try
            For u As Integer = L2.Items.Count - 1 To 0 Step -1
                If Loaded(L2.Items(u).Index) = False Then
                    Dim Bounds As Rectangle = L2.Items(u).GetBounds(ItemBoundsPortion.Icon)
                    ' The icon bounds must fall within the list's height and width, so this first
                    ' pass loads only items the user can see.
                    If Bounds.Top < L2.Height And Bounds.Bottom >= 0 And Bounds.Right < L2.Width And Bounds.Left >= 0 Then
                        ' A path ending in a backslash names a folder, which is marked done
                        ' without a thumbnail.
                        If Microsoft.VisualBasic.Right(L2.Items(u).SubItems(4).Text, 1) = "\" Then
                            Loaded(L2.Items(u).Index) = True
                        Else
                            GetThumb(L2.Items(u).Index)
                            Loaded(L2.Items(u).Index) = True
                        End If
                        Application.DoEvents()
                    End If
                End If
            Next
        Catch
        End Try

        If Searching = False Then
            ' i keeps its value between ticks, so the background pass resumes where the last tick
            ' stopped.
            Static i As Integer = 0

            Try
                ' A new GPath, or a new list of the same path (a new Loaded), restarts the scan
                ' from the first item.
                If (GPath <> prevGPath Or Loaded IsNot prevLoaded) And Searching = False Then
                    i = 0
                    prevGPath = GPath
                    prevLoaded = Loaded
                    scanDone = False
                End If
                If scanDone = False Then
                    ' The loop skips items that are already done and stops after loading one, so
                    ' each tick does at most one background load.
                    Do
                        If Loaded(L2.Items(i).Index) = False Then
                            If Microsoft.VisualBasic.Right(L2.Items(i).SubItems(4).Text, 1) = "\" Then
                                Loaded(L2.Items(i).Index) = True
                            Else
                                GetThumb(L2.Items(i).Index)
                                Loaded(L2.Items(i).Index) = True
                            End If
                            Exit Do
                        End If

                        i += 1
                        If i >= L2.Items.Count And Searching = False Then scanDone = True
                    Loop While scanDone = False
                End If

            Catch
            End Try
        End If

        prevGPath = GPath
        If scanDone = False Then Timer2.Enabled = True
    End Sub

    Private Sub T1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles T1.AfterSelect
        im1.Images.Clear()

        Timer2.Enabled = False

        e.Node.Expand()

        GPath = e.Node.FullPath
        Searching = False

        ' This is all we use to display the images in the current path,
        '  and get the thumbnails
        ClearAll()

        ' The three statements after Then share the single-line If, so with FastGo True the title,
        ' the file list and the timer are all left alone.
        If FastGo = False Then Me.Text = e.Node.Text & " - Image Explorer" : getFiles(GPath) : Timer2.Enabled = True

    End Sub

    Private Sub T1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles T1.AfterExpand
        ' A drive node's FullPath such as C: becomes C:\, the form that getSubFolders expects.
        getSubFolders(e.Node.FullPath & "\", e.Node, False)
    End Sub

    Private Sub Mente_cmd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mente_cmd.MouseLeave
    End Sub

    Private Sub Mente_cmd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mente_cmd.MouseMove
    End Sub

    Private Sub Help_cmd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help_cmd.MouseLeave
    End Sub
    Private Sub Quit_cmd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit_cmd.MouseLeave
    End Sub

    Private Sub Quit_cmd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Quit_cmd.MouseMove
    End Sub
    Private Sub VBS_Run_cmd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VBS_Run_cmd.MouseLeave
    End Sub
    Private Sub VBS_Run_cmd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VBS_Run_cmd.MouseMove
    End Sub
    Private Sub VBSAttach_cmd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VBSAttach_cmd.MouseLeave
    End Sub
    Private Sub VBSAttach_cmd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VBSAttach_cmd.MouseMove
    End Sub
    Private Sub LVPic_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Shows the focused item's picture in the preview form and records its path in UseLastDir for
    ''' GetSource. The file is read twice: once to test that it loads, and once into a new Bitmap
    ''' that copies the pixels, so the preview no longer needs the stream after it is closed.
    ''' </summary>
    Private Sub L2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles L2.Click
        Dim h As System.IO.FileStream

        With frmPreview.DefInstance
            h = New System.IO.FileStream(L2.FocusedItem.SubItems(4).Text, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' A file that is not a picture is reported and not previewed; the stream is closed
            ' either way.
            Try
                frmPreview.DefInstance.Picture1.Image = System.Drawing.Image.FromStream(h)
            Catch ex As Exception
                Beep()
                MsgBox(Err.Description)
                Exit Sub
            Finally
                h.Close()
            End Try
            frmPreview.DefInstance.Picture1.Refresh()

            ' UseLastDir is set only after the picture has loaded, so a failed preview keeps the
            ' previous selection for GetSource.
            UseLastDir = L2.FocusedItem.SubItems(4).Text

            .Text = "実際の画面イメージ"

            Me.StatusBar.Panels(1).Text = UseLastDir

            h = New System.IO.FileStream(L2.FocusedItem.SubItems(4).Text, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            .Picture1.Image = New Bitmap(System.Drawing.Image.FromStream(h))
            h.Close()

            ' The preview is modal, so the handler returns only when the preview is closed.
            .ShowDialog()
        End With
    End Sub


    ''' <summary>
    ''' Theme covers the whole client area, so mouse presses land on it; this repeats the form's
    ''' drag so that the window can still be moved.
    ''' </summary>
    Private Sub Theme_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Theme.MouseMove
        If e.Button <> MouseButtons.Left Then Exit Sub
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)

    End Sub

    ''' <summary>
    ''' Maps the clicked text to a category code and a status title, then reloads the list. An
    ''' unmatched text leaves Get_Type at its last value and the status showing only the suffix, and
    ''' LoadList reloads that earlier category.
    ''' </summary>
    Private Sub barMain_ItemClick(ByVal sender As System.Object, ByVal eventArgs As ItemClickEventArgs) Handles barMain.ItemClick
        Dim categoryTitle As String = ""
        Cursor.Current = Cursors.WaitCursor

        Select Case eventArgs.Item.Text
            Case "フォーム枠類"
                Get_Type = "Form"
                categoryTitle = "フォーム枠類"
                ' SubNO is reset to 0 only for this category.
                SubNO = 0
            Case "スタートアップ類"
                Get_Type = "Stat"
                categoryTitle = "スタートアップ類"
        End Select

        Me.StatusBar.Panels(0).Text = categoryTitle & "を選択しました。"
        LoadList()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The five buttons form an accordion. Button n places panels 2 to n at the top in 24-pixel
    ''' steps starting at 23 and leaves the others at the bottom starting at 544. Button1 lifts
    ''' none; Button3 lifts Panel2 to 23 and Panel3 to 47.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Panel2.Top = 544
        Panel3.Top = 568
        Panel4.Top = 592
        Panel5.Top = 616
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Panel2.Top = 23
        Panel3.Top = 568
        Panel4.Top = 592
        Panel5.Top = 616
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Panel2.Top = 23
        Panel3.Top = 47
        Panel4.Top = 592
        Panel5.Top = 616
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel2.Top = 23
        Panel3.Top = 47
        Panel4.Top = 71
        Panel5.Top = 616
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Panel2.Top = 23
        Panel3.Top = 47
        Panel4.Top = 71
        Panel5.Top = 95
    End Sub

    ''' <summary>
    ''' Uses the same mapping as barMain's handler, here for the second bar; its eight cases cover
    ''' more texts than Menu_Set adds to this bar.
    ''' </summary>
    Private Sub ButtonListBar2_ItemClick(ByVal sender As System.Object, ByVal eventArgs As ItemClickEventArgs) Handles ButtonListBar2.ItemClick
        Dim categoryTitle As String = ""
        Cursor.Current = Cursors.WaitCursor

        Select Case eventArgs.Item.Text
            Case "メニュー類"
                Get_Type = "Menu"
                categoryTitle = "メニュー類"
            Case "コマンドボタン類"
                Get_Type = "Butn"
                categoryTitle = "コマンドボタン類"
            Case "フレーム類"
                Get_Type = "Frme"
                categoryTitle = "フレーム類"
            Case "パネル類"
                Get_Type = "Panl"
                categoryTitle = "パネル類"
            Case "タブコントロール類"
                Get_Type = "Tabc"
                categoryTitle = "タブコントロール類"
            Case "プログレスバー類"
                Get_Type = "Prgb"
                categoryTitle = "プログレスバー類"
            Case "ステータスバー類"
                Get_Type = "Stts"
                categoryTitle = "ステータスバー類"
            Case "ウエイティングバー類"
                Get_Type = "Wait"
                categoryTitle = "ウエイティングバー類"
        End Select

        Me.StatusBar.Panels(0).Text = categoryTitle & "を選択しました。"
        LoadList()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Third bar: each code is a four-letter value matched against the database's category column.
    ''' </summary>
    Private Sub ButtonListBar3_ItemClick(ByVal sender As System.Object, ByVal eventArgs As ItemClickEventArgs) Handles ButtonListBar3.ItemClick
        Dim categoryTitle As String = ""
        Cursor.Current = Cursors.WaitCursor

        Select Case eventArgs.Item.Text
            Case "ラベル・テキスト類"
                Get_Type = "Labl"
                categoryTitle = "ラベル・テキスト類"
            Case "ツールチップス類"
                Get_Type = "Tips"
                categoryTitle = "ツールチップス類"
            Case "ラインコントロール類"
                Get_Type = "Line"
                categoryTitle = "ラインコントロール類"
            Case "メッセージボックス類"
                Get_Type = "Mesg"
                categoryTitle = "メッセージボックス類"
            Case "ポップアップメッセージ"
                Get_Type = "Popu"
                categoryTitle = "ポップアップメッセージ"
            Case "リストボックス類"
                Get_Type = "List"
                categoryTitle = "リストボックス類"
            Case "チェックボックス類"
                Get_Type = "Chek"
                categoryTitle = "チェックボックス類"
            Case "オプションボタン類"
                Get_Type = "Optn"
                categoryTitle = "オプションボタン類"
        End Select

        Me.StatusBar.Panels(0).Text = categoryTitle & "を選択しました。"
        LoadList()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fourth bar. As in the other handlers, the status line is written before LoadList, so it
    ''' shows the choice even when the category turns out to be empty.
    ''' </summary>
    Private Sub ButtonListBar4_ItemClick(ByVal sender As System.Object, ByVal eventArgs As ItemClickEventArgs) Handles ButtonListBar4.ItemClick
        Dim categoryTitle As String = ""
        Cursor.Current = Cursors.WaitCursor

        Select Case eventArgs.Item.Text
            Case "コンボボックス類"
                Get_Type = "Conb"
                categoryTitle = "コンボボックス類"
            Case "ツリービュー類"
                Get_Type = "Tree"
                categoryTitle = "ツリービュー類"
            Case "スクロールバー類"
                Get_Type = "Scrl"
                categoryTitle = "スクロールバー類"
            Case "グリッド類"
                Get_Type = "Grid"
                categoryTitle = "グリッド類"
            Case "ＵｐＤｏｗｎ類"
                Get_Type = "Updn"
                categoryTitle = "ＵｐＤｏｗｎ類"
            Case "カレンダ類"
                Get_Type = "Clnd"
                categoryTitle = "カレンダ類"
            Case "ＬＥＤ類"
                Get_Type = "Leds"
                categoryTitle = "ＬＥＤ類"
            Case "スライダー類"
                Get_Type = "Srid"
                categoryTitle = "スライダー類"
        End Select

        Me.StatusBar.Panels(0).Text = categoryTitle & "を選択しました。"
        LoadList()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fifth bar. The cursor returns to the default only after LoadList has unpacked and listed
    ''' every record.
    ''' </summary>
    Private Sub ButtonListBar5_ItemClick(ByVal sender As System.Object, ByVal eventArgs As ItemClickEventArgs) Handles ButtonListBar5.ItemClick
        Dim categoryTitle As String = ""
        Cursor.Current = Cursors.WaitCursor

        Select Case eventArgs.Item.Text
            Case "特殊効果"
                Get_Type = "Koka"
                categoryTitle = "特殊効果"
            Case "レーザー効果"
                Get_Type = "Leza"
                categoryTitle = "レーザー効果"
            Case "バイオリズム類"
                Get_Type = "Birz"
                categoryTitle = "バイオリズム類"
            Case "オセロ類"
                Get_Type = "Othl"
                categoryTitle = "オセロ類"
            Case "その他"
                Get_Type = "Exam"
                categoryTitle = "その他"
        End Select

        Me.StatusBar.Panels(0).Text = categoryTitle & "を選択しました。"
        LoadList()

        Cursor.Current = Cursors.Default

    End Sub
End Class
