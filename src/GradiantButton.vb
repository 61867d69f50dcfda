''' <summary>
''' Draws a custom button entirely in its own OnPaint: a vertical two-color gradient fill,
''' gradient-colored text and a 3D border. Each property stores its value in a private field and
''' calls Invalidate, so the next paint picks up the change. Mouse enter and leave set a hover flag
''' that swaps the fill gradient. Mouse down and up set a pressed flag that swaps the border style.
''' Each of these handlers repaints immediately, then passes the event on to the base class.
''' </summary>
Public Class GradiantButton

    Private _OutlineColor As System.Drawing.Color = System.Drawing.Color.White
    Private _FillColor As System.Drawing.Color = System.Drawing.Color.Gray
    Private _FillColor_Gradiant As System.Drawing.Color = System.Drawing.Color.SteelBlue
    Private _FillColorHover As System.Drawing.Color = System.Drawing.Color.Beige
    Private _FillColorHover_Gradiant As System.Drawing.Color = System.Drawing.Color.Beige

    Private _TextColor As System.Drawing.Color = System.Drawing.Color.Black
    Private _TextColor_Gradiant As System.Drawing.Color = System.Drawing.Color.Black

    Private _Text As String = ""

    ''' <summary>
    ''' True while the pointer is over the control; OnPaint then fills with the hover gradient
    ''' instead of the normal one.
    ''' </summary>
    Private SwapMouse As Boolean = False
    ''' <summary>
    ''' True between mouse down and mouse up; OnPaint then draws a bump border instead of an etched
    ''' one.
    ''' </summary>
    Private DownMouse As Boolean = False
    Private textFont As New System.Drawing.Font("MS UI Gothic", 10)
    Public Property FillColor() As System.Drawing.Color
        Get
            Return _FillColor
        End Get
        Set(ByVal value As Drawing.Color)
            _FillColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property FillColor_Gradiant() As System.Drawing.Color
        Get
            Return _FillColor_Gradiant
        End Get
        Set(ByVal value As Drawing.Color)
            _FillColor_Gradiant = value
            Me.Invalidate()
        End Set
    End Property
    Public Property FillColorHover() As System.Drawing.Color
        Get
            Return _FillColorHover
        End Get
        Set(ByVal value As Drawing.Color)
            _FillColorHover = value
            Me.Invalidate()
        End Set
    End Property
    Public Property FillColorHover_Gradiant() As System.Drawing.Color
        Get
            Return _FillColorHover_Gradiant
        End Get
        Set(ByVal value As Drawing.Color)
            _FillColorHover_Gradiant = value
            Me.Invalidate()
        End Set
    End Property

    Public Property TextColor() As System.Drawing.Color
        Get
            Return _TextColor
        End Get
        Set(ByVal value As Drawing.Color)
            _TextColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property TextColor_Gradiant() As System.Drawing.Color
        Get
            Return _TextColor_Gradiant
        End Get
        Set(ByVal value As Drawing.Color)
            _TextColor_Gradiant = value
            Me.Invalidate()
        End Set
    End Property
    Public Property ButtonText() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
            Me.Invalidate()
        End Set
    End Property
    Public Property ButtonFont() As System.Drawing.Font
        Get
            Return Me.textFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me.textFont = value
            Me.Invalidate()
        End Set
    End Property
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim textSize As New SizeF

        ' Each brush runs from the top edge to the bottom edge at the current height, so the first
        ' color is at the top and the second at the bottom; all three are disposed at the end of
        ' the paint.
        Dim myBrushGradient As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), FillColorHover, FillColorHover_Gradiant)
        Dim myBrushNormal As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), _FillColor, _FillColor_Gradiant)
        Dim myTextBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), _TextColor, _TextColor_Gradiant)

        If SwapMouse Then
            e.Graphics.FillRectangle(myBrushGradient, Me.ClientRectangle)
        Else
            e.Graphics.FillRectangle(myBrushNormal, Me.ClientRectangle)
        End If

        If DownMouse Then
            ControlPaint.DrawBorder3D(e.Graphics, Me.ClientRectangle, Border3DStyle.Bump)
        Else
            ControlPaint.DrawBorder3D(e.Graphics, Me.ClientRectangle, Border3DStyle.Etched)
        End If
        ' Text is centered by halving both sizes and rounding each half; a 100x30 control with
        ' 40x12 text draws at (30, 9), and Convert.ToInt32 rounds halves to even, so 101/2 gives
        ' 50.
        textSize = e.Graphics.MeasureString(_Text, textFont)
        e.Graphics.DrawString(_Text, textFont, myTextBrush, Convert.ToInt32(Me.Width / 2) - Convert.ToInt32(textSize.Width / 2), Convert.ToInt32(Me.Height / 2) - Convert.ToInt32(textSize.Height / 2))
        myBrushGradient.Dispose() : myBrushNormal.Dispose() : myTextBrush.Dispose()
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        SwapMouse = False
        ' Refresh paints at once rather than queuing like the property setters, so the fill
        ' changes as soon as the pointer crosses the edge.
        Me.Refresh()
        MyBase.OnMouseLeave(New EventArgs())
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        SwapMouse = True
        Me.Refresh()
        MyBase.OnMouseEnter(New EventArgs())
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The pressed flag changes only the border, so a click shows the hover fill with a bump
        ' border.
        DownMouse = True
        Me.Refresh()
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        DownMouse = False
        Me.Refresh()
        MyBase.OnMouseUp(e)
    End Sub
End Class
