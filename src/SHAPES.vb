' Clips a control to a hexagon, rectangle, triangle or ellipse by setting its Region, and fills
' that region with BackColor or a two-color linear gradient. Changing Shape raises a private event
' whose handler rebuilds the region and then repaints. Changing Style or a gradient setting
' repaints directly through CreateGraphics. Resizing rebuilds the region before painting, because
' both fill paths fill Me.Region and need it sized to the new bounds.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Makes Shape the property selected first in the designer and Click the event that a designer
''' double-click wires up. The toolbox image is the UserControl one.
''' </summary>
<DefaultProperty("Shape"), DefaultEvent("Click"), ToolboxBitmap(GetType(System.Windows.Forms.UserControl))> _
Public Class SHAPES
    Inherits System.Windows.Forms.Control

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Applies the starting shape directly, because the handlers below are attached afterward
        ' and no Shape_Changed has fired yet. This region uses the control's size at construction
        ' and is rebuilt on each Resize.
        Select Case Shape
            Case Shape_Value.Hexagon
                Me.drawhex()
            Case Shape_Value.Rectangle
                Me.drawRectangle()
            Case Shape_Value.Triangle
                Me.drawTriangle()
            Case Shape_Value.Round
                Me.drawround()
        End Select
        AddHandler Shape_Changed, AddressOf Me.onshapeChange
        AddHandler Style_Changed, AddressOf Me.onstylechange
    End Sub

    ''' <summary>
    ''' Hexagon until set. The setter raises Shape_Changed, whose handler onshapeChange rebuilds the
    ''' region and repaints.
    ''' </summary>
    Private m_shape As Shape_Value = Shape_Value.Hexagon
    Private Event Shape_Changed()

    <Description("The shape of the control"), Category("Appearance"), _
    DefaultValue(1)> _
    Public Property Shape() As Shape_Value
        Get
            Return m_shape
        End Get
        Set(ByVal Value As Shape_Value)
            m_shape = Value
            RaiseEvent Shape_Changed()
        End Set
    End Property

    ''' <summary>
    ''' Style changes raise Style_Changed, handled by onstylechange, which repaints without touching
    ''' the region.
    ''' </summary>
    Private m_style As Style_Value = Style_Value.Solid
    Private Event Style_Changed()

    <Description("The fill style"), Category("Appearance"), _
    DefaultValue(0)> _
    Public Property Style() As Style_Value
        Get
            Return m_style
        End Get
        Set(ByVal Value As Style_Value)
            m_style = Value
            RaiseEvent Style_Changed()
        End Set
    End Property

    Private m_gColor1 As Color = Color.White
    <Category("Appearance"), Description("Gradient color 1")> _
    Public Property Gradient_Color_1() As Color
        Get
            Return m_gColor1
        End Get
        Set(ByVal Value As Color)
            m_gColor1 = Value
            Me.checkStyle()
        End Set
    End Property

    Private m_gcolor2 As Color = Color.Black
    <Category("Appearance"), Description("Gradient color 2")> _
    Public Property Gradient_Color_2() As Color
        Get
            Return m_gcolor2
        End Get
        Set(ByVal Value As Color)
            m_gcolor2 = Value
            Me.checkStyle()
        End Set
    End Property

    ''' <summary>
    ''' Holds the enum's zero value, Horizontal, until set.
    ''' </summary>
    Private m_gmode As LinearGradientMode
    <Category("Appearance"), Description("Gradient mode")> _
    Public Property Gradient_Mode() As LinearGradientMode
        Get
            Return m_gmode
        End Get
        Set(ByVal Value As LinearGradientMode)
            m_gmode = Value
            Me.checkStyle()
        End Set
    End Property

    ''' <summary>
    ''' Builds a hexagon as wide as the control, with points at top and bottom. num is half the
    ''' width and also the height of the vertical sides, and plus centers those sides vertically.
    ''' Width 100 and Height 120 give num 50, plus 35 and points (50,0), (100,35), (100,85),
    ''' (50,120), (0,85), (0,35).
    ''' </summary>
    Private Sub drawhex()
        ' Any exception while building the path is caught, leaving the previous Region in place.
        ' The other shape and paint methods follow the same pattern.
        Try

            Dim myHexagon As New System.Drawing.Drawing2D.GraphicsPath()

            Dim num As Integer = CType(Width() / 2, Integer)

            Dim plus As Double = (Height() - num) / 2
            Dim major As Double = num

            Dim p1 As New Point(num, 0)
            Dim p2 As New Point(num + major, CType(plus, Integer))
            Dim p3 As New Point(num + major, plus + num)
            Dim p4 As New Point(num, num + plus + plus)
            Dim p5 As New Point(num - major, plus + num)
            Dim p6 As New Point(num - major, CType(plus, Integer))
            Dim myPoints As Point() = New Point() {p1, p2, p3, p4, p5, p6}

            myHexagon.AddPolygon(myPoints)

            Me.Region = New Region(myHexagon)
            myHexagon.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The ellipse fills the full client bounds.
    ''' </summary>
    Private Sub drawround()
        Try

            Dim myEllipse As New System.Drawing.Drawing2D.GraphicsPath()

            Dim rect As New Rectangle(0, 0, Width, Height)

            myEllipse.AddEllipse(rect)

            Me.Region = New Region(myEllipse)
            myEllipse.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The apex is at top center and the base runs along the bottom edge. Width / 2 is a Double
    ''' converted to Integer with halves rounded to even, so Width 101 puts the apex at x 50.
    ''' </summary>
    Private Sub drawTriangle()
        Try

            Dim myTriangle As New System.Drawing.Drawing2D.GraphicsPath()

            Dim p1 As New Point(Width() / 2, 0)
            Dim p2 As New Point(Width(), Height())
            Dim p3 As New Point(0, Height())
            Dim myPoints As Point() = New Point() {p1, p2, p3}

            myTriangle.AddPolygon(myPoints)

            Me.Region = New Region(myTriangle)
            myTriangle.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub drawRectangle()
        Try

            Dim myRectangle As New System.Drawing.Drawing2D.GraphicsPath()

            Dim rect As New Rectangle(0, 0, Width(), Height())

            myRectangle.AddRectangle(rect)

            Me.Region = New Region(myRectangle)
            myRectangle.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills only the current Region, with BackColor or with the gradient laid over the full client
    ''' rectangle. The base call sits outside the Try, so Paint handlers run even if filling fails.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Try
            Select Case Style
                Case Style_Value.Solid
                    Dim b As New SolidBrush(Me.BackColor)
                    e.Graphics.FillRegion(b, Me.Region)
                    b.Dispose()
                Case Style_Value.Gradient
                    Dim rect As New Rectangle(0, 0, Width(), Height())

                    Dim gb As New Drawing2D.LinearGradientBrush(rect, m_gColor1, m_gcolor2, m_gmode)

                    e.Graphics.FillRegion(gb, Me.Region)
                    gb.Dispose()
            End Select
        Catch ex As Exception
        End Try
        MyBase.OnPaint(e)

    End Sub
    ''' <summary>
    ''' Paints immediately through CreateGraphics instead of invalidating. It is called after style,
    ''' color and mode changes, and after every shape rebuild.
    ''' </summary>
    Private Sub checkStyle()
        Select Case Style
            Case Style_Value.Solid
                Me.paintsolid()
            Case Style_Value.Gradient
                Me.paintgradient()
        End Select
    End Sub
    Private Sub checkShape()
        Select Case Shape
            Case Shape_Value.Hexagon
                Me.drawhex()
            Case Shape_Value.Rectangle
                Me.drawRectangle()
            Case Shape_Value.Triangle
                Me.drawTriangle()
            Case Shape_Value.Round
                Me.drawround()
        End Select
    End Sub
    Private Sub onstylechange()
        Me.checkStyle()
    End Sub
    ''' <summary>
    ''' The region must be rebuilt before painting, because both fill paths fill Me.Region and an
    ''' old region still has the previous size.
    ''' </summary>
    Private Sub SHAPES_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.checkShape()
        Me.checkStyle()
    End Sub
    Private Sub onshapeChange()
        Me.checkShape()
        Me.checkStyle()
    End Sub
    Private Sub paintgradient()
        Try

            Dim rect As New Rectangle(0, 0, Width(), Height())

            Dim gb As New Drawing2D.LinearGradientBrush(rect, m_gColor1, m_gcolor2, m_gmode)
            ' The Graphics from CreateGraphics belongs to this method and is disposed once the
            ' region is filled.
            Dim g As Graphics = Me.CreateGraphics()
            g.FillRegion(gb, Me.Region)
            g.Dispose()
            gb.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub paintsolid()
        Try

            Dim b As New SolidBrush(Me.BackColor)
            Dim g As Graphics = Me.CreateGraphics()
            g.FillRegion(b, Me.Region)
            g.Dispose()
            b.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
