' Draws a Button entirely by hand, using vertical two-color gradients whose colors depend on the
' pointer. The four mouse overrides copy the current state into _OldMouseState, set _MouseState
' and call Refresh. OnPaint reads both fields to choose the fill, border and text brushes. Text
' and image positions are worked out from TextAlign and ImageAlign on every paint. Each color
' property and the Font property invalidate the control when set, so a change shows on the next
' paint.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class MyButton
    Inherits System.Windows.Forms.Button

#Region " Default Button "
    ''' <summary>
    ''' Current pointer state, set only by the four mouse overrides and read by OnPaint to choose
    ''' the look. It starts as MouseUp with _OldMouseState also MouseUp, which paints the normal
    ''' colors until the first mouse event.
    ''' </summary>
    Private _MouseState As MouseState = MouseState.MouseUp
    ''' <summary>
    ''' State before the latest mouse event. OnPaint reads it only in the MouseUp case, to tell a
    ''' release that follows a press from any other MouseUp.
    ''' </summary>
    Private _OldMouseState As MouseState = MouseState.MouseUp
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region " Custom Properties "

    ''' <summary>
    ''' Top color of the normal gradient, used for MouseLeave and for a MouseUp that does not follow
    ''' a press. Like every color setter here, it calls Invalidate so the control repaints with the
    ''' new value.
    ''' </summary>
    Public Property NormalColor1() As Color
        Get
            Return _FillColor1
        End Get
        Set(ByVal Value As Color)
            _FillColor1 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Bottom color of the normal gradient.
    ''' </summary>
    Public Property NormalColor2() As Color
        Get
            Return _FillColor2
        End Get
        Set(ByVal Value As Color)
            _FillColor2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Top color of the hover gradient, which is also painted after a release that follows a press.
    ''' </summary>
    Public Property HoverColor1() As Color
        Get
            Return _HoverColor1
        End Get
        Set(ByVal Value As Color)
            _HoverColor1 = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property HoverColor2() As Color
        Get
            Return _HoverColor2
        End Get
        Set(ByVal Value As Color)
            _HoverColor2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Top color of the pressed gradient. The defaults swap the hover pair, so the pressed fill
    ''' runs Azure to SkyBlue instead of SkyBlue to Azure.
    ''' </summary>
    Public Property DownColor1() As Color
        Get
            Return _ClickColor1
        End Get
        Set(ByVal Value As Color)
            _ClickColor1 = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property DownColor2() As Color
        Get
            Return _ClickColor2
        End Get
        Set(ByVal Value As Color)
            _ClickColor2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Border drawn in the normal looks. BorderFocusColor is drawn instead for the hover, pressed
    ''' and after-press looks.
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return _BorderColor1
        End Get
        Set(ByVal Value As Color)
            _BorderColor1 = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property BorderFocusColor() As Color
        Get
            Return _BorderColor2
        End Get
        Set(ByVal Value As Color)
            _BorderColor2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Text color for the hover, pressed and after-press looks. The normal looks draw text in
    ''' ForeColor instead.
    ''' </summary>
    Public Property FontHoverColor() As Color
        Get
            Return _FontColor2
        End Get
        Set(ByVal Value As Color)
            _FontColor2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes only the _Font field, never the base value. OnPaint measures and draws the
    ''' text with this field.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As Font)
            _Font = Value
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region " Variables "

    ''' <summary>
    ''' Color.FromName("Control") gives the system Control color. Because both normal ends are the
    ''' same, the default normal fill is flat.
    ''' </summary>
    Private _FillColor1 As Color = Color.FromName("Control")
    Private _FillColor2 As Color = Color.FromName("Control")
    Private _HoverColor1 As Color = Color.SkyBlue
    Private _HoverColor2 As Color = Color.Azure
    Private _ClickColor1 As Color = Color.Azure
    Private _ClickColor2 As Color = Color.SkyBlue
    Private _BorderColor1 As Color = Color.Black
    Private _BorderColor2 As Color = Color.Blue
    Private _FontColor2 As Color = Color.Black

    ''' <summary>
    ''' Backing field for the overridden Font; it stays Verdana 9 until a new font is assigned.
    ''' </summary>
    Dim _Font As Font = New Font("Verdana", 9.0F)
#End Region

#Region " MouseState "
    ''' <summary>
    ''' States stored in _MouseState and _OldMouseState: MouseHover is set on enter, MouseDown on
    ''' press, MouseLeave on exit and MouseUp on release.
    ''' </summary>
    Private Enum MouseState
        MouseHover
        MouseDown
        MouseLeave
        MouseUp
    End Enum
#End Region

#Region " OnPaint "
    ''' <summary>
    ''' Builds five brushes and a StringFormat on every paint, measures the text and places text and
    ''' image from their alignments. It then paints one of four looks chosen by _MouseState and
    ''' disposes everything it created. Every brush spans the vertical line from 0 to Height, so all
    ''' gradients run top to bottom.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)

        ' prx and pry are the text's top-left corner, and imgx and imgy are the image's. Each
        ' stays 0 if an alignment value matches no case below.
        Dim prx As Integer
        Dim pry As Integer
        Dim imgx As Integer
        Dim imgy As Integer

        prx = 0
        pry = 0
        imgx = 0
        imgy = 0

        ' Brushes by role: gb2 is the hover fill, gb the normal fill, gb3 normal text in
        ' ForeColor, gb4 text in FontHoverColor and gb5 the pressed fill. gb3 and gb4 have equal
        ' end colors, so each paints one solid color.
        Dim gb2 As Drawing2D.LinearGradientBrush
        gb2 = New LinearGradientBrush(New Point(0, 0),
                                      New Point(0, Height),
                                      _HoverColor1,
                                      _HoverColor2)
        Dim gb As Drawing2D.LinearGradientBrush
        gb = New LinearGradientBrush(New Point(0, 0),
                                     New Point(0, Height),
                                     _FillColor1,
                                     _FillColor2)

        Dim gb3 As Drawing2D.LinearGradientBrush
        gb3 = New LinearGradientBrush(New Point(0, 0),
                                         New Point(0, Height),
                                         ForeColor,
                                         ForeColor)

        Dim gb4 As Drawing2D.LinearGradientBrush
        gb4 = New LinearGradientBrush(New Point(0, 0),
                                          New Point(0, Height),
                                          _FontColor2,
                                          _FontColor2)

        Dim gb5 As Drawing2D.LinearGradientBrush
        gb5 = New LinearGradientBrush(New Point(0, 0),
                                          New Point(0, Height),
                                          _ClickColor1,
                                          _ClickColor2)

        ' NoWrap keeps the text on one line, so the single measured size matches what is drawn.
        ' HotkeyPrefix.Show draws an ampersand as an underline under the next character instead of
        ' printing it.
        Dim fc As StringFormat = New StringFormat(StringFormatFlags.NoWrap)
        fc.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show

        Dim StringSize As New SizeF()
        ' The ampersand itself is not drawn, so the first one is removed before measuring: "&Save"
        ' is measured as "Save". Only the first ampersand is removed.
        If Me.Text.IndexOf("&") <> -1 Then
            Dim NewString As String
            NewString = Me.Text.Remove(Me.Text.IndexOf("&"), 1)
            StringSize = pevent.Graphics.MeasureString(NewString, Me.Font)
        Else
            StringSize = pevent.Graphics.MeasureString(Me.Text, Me.Font)
        End If

        ' Center cases halve the control size and the text size separately with Convert.ToInt32,
        ' which rounds halves to even. Width 75 and text width 30.4 give 38 - 15 = 23. Left and
        ' top text sits 1 pixel in, bottom text 2 pixels up, and right-aligned text ends at the
        ' right edge.
        Select Case TextAlign
            Case ContentAlignment.BottomCenter
                prx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(StringSize.Width / 2)
                pry = Me.Height - Convert.ToInt32(StringSize.Height) - 2
            Case ContentAlignment.BottomLeft
                prx = 1
                pry = Me.Height - Convert.ToInt32(StringSize.Height) - 2
            Case ContentAlignment.BottomRight
                prx = Me.Width - Convert.ToInt32(StringSize.Width)
                pry = Me.Height - Convert.ToInt32(StringSize.Height) - 2
            Case ContentAlignment.MiddleCenter
                prx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(StringSize.Width / 2)
                pry = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(StringSize.Height / 2)
            Case ContentAlignment.MiddleLeft
                prx = 1
                pry = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(StringSize.Height / 2)
            Case ContentAlignment.MiddleRight
                prx = Me.Width - Convert.ToInt32(StringSize.Width)
                pry = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(StringSize.Height / 2)
            Case ContentAlignment.TopCenter
                prx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(StringSize.Width / 2)
                pry = 1
            Case ContentAlignment.TopLeft
                prx = 1
                pry = 1
            Case ContentAlignment.TopRight
                prx = Me.Width - Convert.ToInt32(StringSize.Width)
                pry = 1
        End Select

        ' The image keeps a 5-pixel margin from each edge it is aligned to, and centered cases
        ' round the same way as the text. These positions are computed only when an Image is set.
        If Not Image Is Nothing Then
            Select Case ImageAlign
                Case ContentAlignment.BottomCenter
                    imgx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(Image.Width / 2)
                    imgy = Me.Height - Image.Height - 5
                Case ContentAlignment.BottomLeft
                    imgx = 5
                    imgy = Me.Height - Image.Height - 5
                Case ContentAlignment.BottomRight
                    imgx = Me.Width - Image.Width - 5
                    imgy = Me.Height - Image.Height - 5
                Case ContentAlignment.MiddleCenter
                    imgx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(Image.Width / 2)
                    imgy = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(Image.Height / 2)
                Case ContentAlignment.MiddleLeft
                    imgx = 5
                    imgy = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(Image.Height / 2)
                Case ContentAlignment.MiddleRight
                    imgx = Me.Width - Image.Width - 5
                    imgy = Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(Image.Height / 2)
                Case ContentAlignment.TopCenter
                    imgx = Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(Image.Width / 2)
                    imgy = 5
                Case ContentAlignment.TopLeft
                    imgx = 5
                    imgy = 5
                Case ContentAlignment.TopRight
                    imgx = Me.Width - Image.Width - 5
                    imgy = 5
            End Select
        End If

        ' Each look draws in the same order: fill, a one-pixel border around ClientRectangle, the
        ' image, then the text. The text therefore lands on top of the image.
        Select Case _MouseState
            ' Pressed look: the image and text are both drawn 2 pixels right and down, so they
            ' shift while the button is held.
            Case MouseState.MouseDown
                pevent.Graphics.FillRectangle(gb5, Me.ClientRectangle)
                ControlPaint.DrawBorder(pevent.Graphics,
                                        ClientRectangle,
                                        _BorderColor2,
                                        ButtonBorderStyle.Solid)
                If Not Image Is Nothing Then
                    pevent.Graphics.DrawImage(Image, New Point(imgx + 2, imgy + 2))
                End If

                pevent.Graphics.DrawString(Text, Font, gb4, prx + 2, pry + 2, fc)
            ' Hover look: the hover gradient and focus border, with the image and text at their
            ' unshifted positions.
            Case MouseState.MouseHover
                pevent.Graphics.FillRectangle(gb2, Me.ClientRectangle)
                ControlPaint.DrawBorder(pevent.Graphics,
                                        ClientRectangle,
                                        _BorderColor2,
                                        ButtonBorderStyle.Solid)

                If Not Image Is Nothing Then
                    pevent.Graphics.DrawImage(Image, New Point(imgx, imgy))
                End If

                pevent.Graphics.DrawString(Text, Font, gb4, prx, pry, fc)
            ' After the pointer leaves, the control uses the normal colors with ForeColor text,
            ' the same as the idle MouseUp branch below.
            Case MouseState.MouseLeave
                pevent.Graphics.FillRectangle(gb, Me.ClientRectangle)
                ControlPaint.DrawBorder(pevent.Graphics,
                                        ClientRectangle,
                                        _BorderColor1,
                                        ButtonBorderStyle.Solid)
                If Not Image Is Nothing Then
                    pevent.Graphics.DrawImage(Image, New Point(imgx, imgy))
                End If
                pevent.Graphics.DrawString(Text, Font, gb3, prx, pry, fc)
            Case MouseState.MouseUp
                ' A release right after a press paints the hover look. Any other MouseUp,
                ' including the starting state, paints the normal look.
                If _OldMouseState = MouseState.MouseDown Then
                    pevent.Graphics.FillRectangle(gb2, Me.ClientRectangle)
                    ControlPaint.DrawBorder(pevent.Graphics,
                                            ClientRectangle,
                                            _BorderColor2,
                                            ButtonBorderStyle.Solid)
                    If Not Image Is Nothing Then
                        pevent.Graphics.DrawImage(Image, New Point(imgx, imgy))
                    End If

                    pevent.Graphics.DrawString(Text, Font, gb4, prx, pry, fc)
                Else
                    pevent.Graphics.FillRectangle(gb, Me.ClientRectangle)
                    ControlPaint.DrawBorder(pevent.Graphics,
                                            ClientRectangle,
                                            _BorderColor1,
                                            ButtonBorderStyle.Solid)
                    If Not Image Is Nothing Then
                        pevent.Graphics.DrawImage(Image, New Point(imgx, imgy))
                    End If
                    pevent.Graphics.DrawString(Text, Font, gb3, prx, pry, fc)
                End If
        End Select
        ' The brushes and StringFormat are created on every paint, so all six are disposed here.
        gb.Dispose() : gb2.Dispose() : gb3.Dispose() : gb4.Dispose() : gb5.Dispose() : fc.Dispose()
    End Sub
#End Region

#Region " OnMouseEnter "
    ''' <summary>
    ''' Each mouse override saves the old state, stores the new one and calls Refresh, which
    ''' repaints immediately. Only then does the base method raise the public event, so handlers run
    ''' after the repaint.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        _OldMouseState = _MouseState
        _MouseState = MouseState.MouseHover
        Refresh()
        ' A new empty EventArgs is passed on to the base rather than e.
        MyBase.OnMouseEnter(New EventArgs())
    End Sub
#End Region

#Region " OnMouseLeave "
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        _OldMouseState = _MouseState
        _MouseState = MouseState.MouseLeave
        Refresh()
        MyBase.OnMouseLeave(New EventArgs())
    End Sub
#End Region

#Region " OnMouseDown "
    ''' <summary>
    ''' A press switches to the shifted, pressed look.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        _OldMouseState = _MouseState
        _MouseState = MouseState.MouseDown
        Refresh()
        MyBase.OnMouseDown(e)
    End Sub
#End Region

#Region " OnMouseUp "
    ''' <summary>
    ''' Saving the previous state first is what lets OnPaint treat this release as following a
    ''' press.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        _OldMouseState = _MouseState
        _MouseState = MouseState.MouseUp
        Refresh()
        MyBase.OnMouseUp(e)
    End Sub
#End Region

End Class
