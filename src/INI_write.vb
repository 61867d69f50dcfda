' Shared helpers for a Windows Forms program: startup with a password check stored in an INI file,
' INI reading and writing, fading forms, toolbar and menu tweaks, splitting paths, and sizing,
' centring and dragging a PictureBox inside a Panel. Main reads the Passwd/Prompt key through
' GetPassword and ReadINI, shows frmDialogs only when it does not match, and then shows frmMain.
' Fit, Pic2Pic and Move2Center size and place the picture, while MakeMovable wires mouse handlers
' that drag it through movePicto or draw a zoom rectangle. movePicto and the mouse handlers
' measure against the module-level ownerPnl, so MakeMovable must run before Fit or any dragging,
' and only one panel is tracked at a time.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Module INI_write

	''' <summary>
	''' Mirrors the Win32 SHFILEINFO layout for SHGetFileInfo; the two strings are marshalled inline
	''' as fixed buffers of MAX_PATH (260) and 80 characters.
	''' </summary>
	Public Structure SHFILEINFO
		Dim hIcon As Integer
		Dim iIcon As Integer
		Dim dwAttributes As Integer
		<VBFixedString(MAX_PATH), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Dim szDisplayName As String
		<VBFixedString(80), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Dim szTypeName As String
	End Structure

	''' <summary>
	''' Flag values for the uFlags argument of SHGetFileInfo, combined with Or.
	''' </summary>
	Public Enum SHGFI
		ATTRIBUTES = &H800
		DISPLAYNAME = &H200
		EXETYPE = &H2000
		ICON = &H100
		ICONLOCATION = &H1000
		LARGEICON = &H0
		LINKOVERLAY = &H8000
		OPENICON = &H2
		PIDL = &H8
		SELECTED = &H10000
		SHELLICONSIZE = &H4
		SMALLICON = &H1
		SYSICONINDEX = &H4000
		TYPENAME = &H400
		USEFILEATTRIBUTES = &H10
	End Enum

    ''' <summary>
    ''' GetPassword joins this name to the application path, so the INI file sits beside the
    ''' executable.
    ''' </summary>
    Public Const INIfile As String = "SPVB9.ini"
    Public Const PasswordKey As String = "YOUR-PASSWORD-KEY"

    Public Const CSIDL_TEMPLATES As Short = 21
    Private Const MAX_PATH As Integer = 260

	Public Function ReadINI(ByRef section As String, ByRef Key As String, ByRef FileName As String) As String
		Dim L As Integer
        Dim Buf As New VB6.FixedLengthString(1024)
		' GetPrivateProfileString fills the 1024-character buffer and ends the value with a null
		' character, and the empty default makes a missing key read as empty text.
		L = GetPrivateProfileString(section, Key, "", Buf.Value, 1024, FileName)
        ' Keeps only the text before the first null character and drops the unused padding in the
        ' buffer.
        ReadINI = Left(Buf.Value, InStr(Buf.Value, Chr(0)) - 1)
	End Function

	Public Sub WriteIni(ByRef section As String, ByRef Key As String, ByRef Str_Renamed As String, ByRef FileName As String)
		Dim writetoINI As Integer
		' WritePrivateProfileString creates the file, the section or the key as needed, and
		' replaces the key's old value.
		writetoINI = WritePrivateProfileString(section, Key, Str_Renamed, FileName)
	End Sub
    Public Run_SW As Integer
    <STAThread()> Public Sub Main()

        ' A matching stored prompt skips the dialog and records the key in INpwdkey; in both cases
        ' frmMain is shown afterwards.
        If GetPassword() = PasswordKey Then
            INpwdkey = PasswordKey
            Run_SW = 0
        Else
            Call frmDialogs.DefInstance.ShowDialog()
        End If
        Call frmMain.DefInstance.ShowDialog()
		
	End Sub

	Public Function GetPassword() As String
		' Any error while reading the INI file makes the result "1", so Main takes the dialog
		' path.
		On Error GoTo L0
		GetPassword = ReadINI("Passwd", "Prompt", VB6.GetPath & "\" & INIfile)
		Exit Function
L0: 
		GetPassword = "1"
	End Function

	Public Sub AddMenuH(ByVal MenuItems As System.Windows.Forms.Menu.MenuItemCollection, Optional ByVal R As Boolean = True)

		' With R True each item's OwnerDraw is flipped, so calling twice restores the first state;
		' with R False every item is forced to owner-draw.
		For Each M As MenuItem In MenuItems

			If R = True Then
				M.OwnerDraw = Not M.OwnerDraw
			Else
				M.OwnerDraw = True
			End If


			' Submenus get the same R, so they are set or toggled as their parent is.
			If M.MenuItems.Count > 0 Then AddMenuH(M.MenuItems, R)

		Next
	End Sub
	Public Sub ShowForm(ByVal frm As Form, ByVal Show As Boolean)

        If frm Is Nothing Then Exit Sub

        Dim S As Double
        Dim B As Double


        Dim O As Double
        Dim G As Double

        If Show Then
            ' Opacity runs from 0 to 1 in tenths when showing, and back from 1 to 0 when hiding.
            S = 0
            B = 1
            O = 0.1
        Else
            S = 1
            B = 0
            O = -0.1
        End If
        ' The form is disabled while DoEvents runs inside the loop, so clicks are not acted on
        ' mid-fade.
        frm.Enabled = False


        frm.Opacity = S
        frm.Refresh()

        For G = S To B Step O
            System.Windows.Forms.Application.DoEvents()
            frm.Opacity = G
            frm.Refresh()
            frm.Text = CStr(frm.Opacity)
        Next G
        frm.Enabled = True
        frm.Opacity = 100
        frm.Visible = Show

    End Sub

    Public Sub Fit(ByVal Pic As PictureBox, ByVal Pnl As Panel, Optional ByVal FitW As Boolean = True)
        Pic.SizeMode = PictureBoxSizeMode.StretchImage
        Dim Factor As Double
        If FitW Then
            ' Scales so the image width becomes the panel width less 20; for example, a 1000-pixel
            ' image in a 520-pixel panel gives Factor 2 and a 500-pixel picture.
            Factor = Pic.Image.Width / (Pnl.Width - 20)
            Pic.Width = Pic.Image.Width / Factor
            Pic.Height = Pic.Image.Height / Factor
            ' The picture is no wider than the panel here, so movePicto centres it across, and it
            ' goes to the top or is centred vertically depending on whether it is taller than
            ' ownerPnl.
            movePicto(Pic, (Pnl.Width - Pic.Width) / 2, 0)
        Else
            Factor = Pic.Image.Height / (Pnl.Height - 20)
            Pic.Width = Pic.Image.Width / Factor
            Pic.Height = Pic.Image.Height / Factor
            movePicto(Pic, 0, (Pnl.Height - Pic.Height) / 2)
        End If


    End Sub

	Public Sub SetButtonTips(ByVal T As ToolBar, Optional ByVal hide_Text As Boolean = True)

		For Each B As ToolBarButton In T.Buttons
			' Non-empty text is copied into the tooltip before it is cleared, so a later call with
			' hide_Text False can restore it from ToolTipText.
			If B.Text <> "" Then B.ToolTipText = B.Text
			If hide_Text Then
				B.Text = ""
			Else
				B.Text = B.ToolTipText
			End If
		Next

	End Sub

	Public Sub Pic2Pic(ByVal Pic As PictureBox, ByVal Pnl As Panel, Optional ByVal FitSmall As Boolean = True, Optional ByVal FitBig As Boolean = True, Optional ByVal Border_Size As Double = 0)

        If Pic.Image Is Nothing Then Exit Sub
        Dim pp As New imageposition


        ' Compares the image's own size, not the control's, so the choice does not depend on any
        ' earlier stretching.
        If isBigger(Pic, Pnl, True) Then
            If FitBig Then
                pp.SetPosition(Pnl, Pic)
            Else
                Pic.SizeMode = PictureBoxSizeMode.AutoSize
                Move2Center(Pic, Pnl)
            End If
        Else
            If FitSmall Then
                pp.SetPosition(Pnl, Pic)
            Else
                Pic.SizeMode = PictureBoxSizeMode.AutoSize
                Move2Center(Pic, Pnl)
            End If
        End If


        ' Shrinks both sides by the factor and centres again; for example, 2 halves the picture.
        If Border_Size > 1 Then
            Pic.Width /= Border_Size
            Pic.Height /= Border_Size


            Move2Center(Pic, Pnl)

        End If

    End Sub

	Public Function GetBrush(ByVal W As Single, ByVal H As Single) As System.Drawing.Brush

		' The gradient runs diagonally from ControlLight at the top-left to ControlDark at (W, H).
		GetBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(W, H), System.Drawing.SystemColors.ControlLight, System.Drawing.SystemColors.ControlDark)

	End Function


	''' <summary>
	''' Returns True when either width or height is larger than the panel; compare_Image picks the
	''' image's own size instead of the control's current size.
	''' </summary>
	Public Function isBigger(ByVal pic As PictureBox, ByVal pnl As Panel, ByVal compare_Image As Boolean) As Boolean
		If compare_Image Then
			If pic.Image.Width > pnl.Width Or pic.Image.Height > pnl.Height Then
                Return True
			Else
                Return False
			End If
		Else
			If pic.Width > pnl.Width Or pic.Height > pnl.Height Then
                Return True
			Else
                Return False
			End If
		End If

	End Function
	''' <summary>
	''' The parameters are late-bound objects, but SetCur takes a PictureBox and a Panel, so those
	''' must be the types passed at run time.
	''' </summary>
	Public Sub Move2Center(ByVal Pic As Object, ByVal Pnl As Object, Optional ByVal Inborder As Boolean = True)
		' The Integer conversion rounds halves to even; for example, a 500-wide panel and a
		' 301-wide picture give 99.5, which becomes 100.
		Dim NewX As Integer = (Pnl.Width - Pic.Width) / 2
		Dim NewY As Integer = (Pnl.Height - Pic.Height) / 2

		' Clamping to 0 keeps the top-left corner of an oversized picture visible.
		If Inborder Then
			If NewX < 0 Then NewX = 0
			If NewY < 0 Then NewY = 0
		End If

		Pic.Left = NewX
		Pic.Top = NewY

		SetCur(Pic, Pnl)
	End Sub

	Public Sub SetCur(ByVal pic As PictureBox, ByVal pnl As Panel)
		If isBigger(pic, pnl, False) = False Then
			pic.Cursor = Cursors.Default
		Else
            Set_Cur(pic, "h.cur")
		End If

	End Sub

	Public Function GetSlash(ByVal Txt As String) As String

		Try
			' One trailing backslash is removed, so "C:\a\b\" gives "b" rather than an empty last
			' part.
			If Right(Txt, 1) = "\" Then Txt = Left(Txt, Len(Txt) - 1)
			Dim ss() As String = Split(Txt, "\", , CompareMethod.Text)
			GetSlash = ss(ss.Length - 1)
		Catch
			GetSlash = ""
		End Try
	End Function

	Public Function GetBeforeSlash(ByVal Txt As String) As String
		Try
			If Right(Txt, 1) = "\" Then Txt = Left(Txt, Len(Txt) - 1)
			Dim S As String = ""
			Dim ss() As String = Split(Txt, "\", , CompareMethod.Text)
			Dim I As Integer
			For I = 0 To ss.Length - 2
				S = S & ss(I) & "\"
			Next
			' Drops the separator added after the last kept part; for example, "C:\a\b" gives
			' "C:\a". A text with no backslash leaves S empty, Left then throws, and the result is
			' "".
			GetBeforeSlash = Left(S, Len(S) - 1)
		Catch
			GetBeforeSlash = ""
		End Try
	End Function

#Region "PictureBox Mover & Zoom, Cursors"
	''' <summary>
	''' LX and LY hold the drag grip point, and Zlx and Zly the zoom anchor, both in the picture's
	''' own coordinates taken from MouseDown.
	''' </summary>
	Dim LX, LY As Integer
	Dim Down As Boolean
	Dim Zooming As Boolean = False
	Dim Zlx As Integer
	Dim Zly As Integer
	'****************************************************************************************
	'*********     dont touch the code below!  unless you understand it     ********
	'****************************************************************************************
    Dim ownerPnl As System.Windows.Forms.Panel

    Public Sub MakeMovable(ByVal pic As PictureBox, ByVal pnl As Panel)
        ' Each call replaces the panel used for all movable pictures.
        ownerPnl = pnl
        AddHandler pic.MouseDown, AddressOf Mdown
        AddHandler pic.MouseMove, AddressOf mmove
        AddHandler pic.MouseUp, AddressOf mUp
    End Sub

	Private Sub Mdown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

		' Zoom mode starts when the picture fits the panel, or while Shift is held (the high bit of
		' GetKeyState). Dragging needs the left button and an oversized picture.
		If isBigger(sender, ownerPnl, False) = False Or (GetKeyState(Keys.ShiftKey) And &H8000) <> 0 Then
			Zooming = True
			Set_Cur(sender, "Zoom.cur")
			Zlx = e.X
			Zly = e.Y

		ElseIf e.Button = MouseButtons.Left And isBigger(sender, ownerPnl, False) Then
			Set_Cur(sender, "h2.cur")
			Down = True
			LX = e.X
			LY = e.Y

		End If

	End Sub

	Private Sub mUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

		If Zooming Then
			Dim R As New Rectangle()
			' Ends the zoom gesture; the next press decides the mode again.
			R = GetR(e)
			Zooming = False

		Else
            ' The cursor shows whether the picture can still be dragged at its current size.
            If isBigger(sender, ownerPnl, False) Then
                Set_Cur(sender, "h.cur")
            Else
                sender.Cursor = Cursors.Default
            End If
			Down = False
		End If

	End Sub

	''' <summary>
	''' Builds a rectangle with positive width and height whatever the drag direction; for example,
	''' anchor (50,40) and mouse (20,70) give X 20, Y 40, W 30, H 30.
	''' </summary>
	Private Function GetR(ByVal e As System.Windows.Forms.MouseEventArgs) As Rectangle
		Dim H, W, X, Y As Single

		If e.X >= Zlx Then
			X = Zlx
			W = e.X - Zlx
		Else
			X = e.X
			W = Zlx - e.X
		End If

		If e.Y >= Zly Then
			Y = Zly
			H = e.Y - Zly
		Else
			Y = e.Y
			H = Zly - e.Y
		End If

		GetR = New Rectangle(X, Y, W, H)

	End Function

	Private Sub mmove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

		If Zooming Then
			' Clears any drag so the picture cannot move while the zoom rectangle is being drawn.
			Down = False
			Dim G As System.Drawing.Graphics = sender.CreateGraphics
			Dim P As New System.Drawing.Pen(Color.Black, 1)
			Dim R As Rectangle = GetR(e)

			' Refresh erases the previous rectangle, then a solid black pen and a white dash-dot
			' pen draw the new one over the same outline.
			sender.Refresh()
			G.DrawRectangle(P, R)

			P.Color = Color.White
			P.Width = 1.2!

			P.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot

			G.DrawRectangle(P, R)
			G.Dispose()
			P.Dispose()
		Else
			If Down Then
				' e.X is measured from the moving picture, so adding its offset from the grip
				' point keeps that point under the mouse; for example, Left -100, LX 30 and e.X 45
				' give -85.
				Dim NewX As Integer = sender.left + e.X - LX
				Dim NewY As Integer = sender.top + e.Y - LY

				movePicto(sender, NewX, NewY)

			End If
		End If

	End Sub

	Public Sub movePicto(ByVal pic As PictureBox, ByVal NewX As Single, ByVal NewY As Single)
		' An oversized picture must keep covering the panel: a new Left is kept only when it is
		' below 0 and the right edge still passes the panel. With panel 400 and picture 1000, -700
		' becomes -600 and 10 becomes 0.
		If pic.Width > ownerPnl.Width Then
			If NewX + pic.Width > ownerPnl.Width And NewX < 0 Then
				pic.Left = NewX
			ElseIf NewX < 0 Then
				pic.Left = ownerPnl.Width - pic.Width
			Else
				pic.Left = 0
			End If
		Else
			' A picture that fits along this axis is always centred there, and the requested
			' position is ignored.
			pic.Left = CInt((ownerPnl.Width - pic.Width) / 2)
		End If
		If pic.Height > ownerPnl.Height Then
			If NewY + pic.Height > ownerPnl.Height And NewY < 0 Then
				pic.Top = NewY
			ElseIf NewY < 0 Then
				pic.Top = ownerPnl.Height - pic.Height
			Else
				pic.Top = 0
			End If
		Else
			pic.Top = CInt((ownerPnl.Height - pic.Height) / 2)

		End If
	End Sub
	Public Sub Set_Cur(ByVal obj As Object, ByVal Res As String)
		' Cursors are embedded resources named "DirF." followed by the file name, such as
		' "DirF.h.cur".
		Dim Cur As New System.Windows.Forms.Cursor(GetEmbeddedResource("DirF." & Res))
		obj.Cursor = Cur
	End Sub
	Public Function GetEmbeddedResource(ByVal strname As String) As IO.Stream
		GetEmbeddedResource = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strname)
	End Function
#End Region

	''' <summary>
	''' The high bit of the result is set while the key is held down.
	''' </summary>
	Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Long) As Integer
    ''' <summary>
    ''' Main sets this only when the stored prompt matches PasswordKey.
    ''' </summary>
    Public INpwdkey As String


    Public Const LVM_FIRST As Integer = &H1000 _
       , LVM_SETIMAGELIST As Int32 = LVM_FIRST + 3


    ''' <summary>
    ''' Frees an icon handle, such as the hIcon returned in SHFILEINFO.
    ''' </summary>
    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As Int32) As Int32

    Public Declare Function SHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfoA" (ByVal pszPath As String, _
               ByVal dwFileAttributes As Integer, _
               ByRef psfi As SHFILEINFO, _
               ByVal cbFileInfo As Integer, _
               ByVal uFlags As Integer) As Integer


End Module
