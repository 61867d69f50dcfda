''' <summary>
''' The reusable controls as a program that places them sees them.
''' </summary>
Public Class ControlTests

    <Fact>
    Public Sub GradiantButtonFillsWithTheHoverColoursWhileInsideAndBumpsItsBorderWhilePressed()
        UI.Run(Sub()
                   Dim button As New GradiantButton With {.Size = New Size(80, 40), .ButtonText = "OK",
                       .FillColor = Color.Red, .FillColor_Gradiant = Color.Red, .FillColorHover = Color.Blue, .FillColorHover_Gradiant = Color.Blue,
                       .TextColor = Color.White, .TextColor_Gradiant = Color.White}
                   ' Samples a point inside the face, away from the border, so it reads the fill
                   ' colour.
                   Dim fill = Function() UI.Snapshot(button).GetPixel(10, 10).ToArgb()

                   Assert.Equal(Color.Red.ToArgb(), fill())
                   ' The corner pixel is on the border, whose look changes while the button is
                   ' pressed.
                   Dim released As Color = UI.Snapshot(button).GetPixel(0, 0)
                   Dim face As Bitmap = UI.Snapshot(button)
                   ' Row 20 from x 25 to 54 crosses the centred caption, so some pixel there must
                   ' be the white text.
                   Assert.True(Enumerable.Range(25, 30).Any(Function(x) face.GetPixel(x, 20).ToArgb() = Color.White.ToArgb()), "no text in the middle")
                   UI.Raise(button, "OnMouseEnter", EventArgs.Empty)
                   Assert.Equal(Color.Blue.ToArgb(), fill())
                   ' Pressing must change the border pixel, and releasing must give back the exact
                   ' released colour.
                   UI.Raise(button, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Assert.NotEqual(released, UI.Snapshot(button).GetPixel(0, 0))
                   UI.Raise(button, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Assert.Equal(released, UI.Snapshot(button).GetPixel(0, 0))
                   UI.Raise(button, "OnMouseLeave", EventArgs.Empty)
                   Assert.Equal(Color.Red.ToArgb(), fill())
               End Sub)
    End Sub

    <Fact>
    Public Sub MyButtonPaintsTheColoursOfEachMouseState()
        UI.Run(Sub()
                   Dim button As New MyButton With {.Size = New Size(100, 40),
                       .NormalColor1 = Color.Gray, .NormalColor2 = Color.Gray, .HoverColor1 = Color.Blue, .HoverColor2 = Color.Blue,
                       .DownColor1 = Color.Red, .DownColor2 = Color.Red}
                   ' Point (10, 20) lies in the face at mid-height, clear of any edge.
                   Dim fill = Function() UI.Snapshot(button).GetPixel(10, 20).ToArgb()
                   Dim press As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)

                   Assert.Equal(Color.Gray.ToArgb(), fill())
                   UI.Raise(button, "OnMouseEnter", EventArgs.Empty)
                   Assert.Equal(Color.Blue.ToArgb(), fill())
                   UI.Raise(button, "OnMouseDown", press)
                   Assert.Equal(Color.Red.ToArgb(), fill())
                   ' Just released over the button, it keeps the hover look.
                   UI.Raise(button, "OnMouseUp", press)
                   Assert.Equal(Color.Blue.ToArgb(), fill())
                   UI.Raise(button, "OnMouseLeave", EventArgs.Empty)
                   Assert.Equal(Color.Gray.ToArgb(), fill())
               End Sub)
    End Sub

    <Fact>
    Public Sub ShapesCutTheRegionToEachShapeAndRebuildItOnResize()
        UI.Run(Sub()
                   Dim shape As New SHAPES With {.Size = New Size(100, 140)}
                   ' Tests points against the control's Region rather than its pixels.
                   Dim inside = Function(x As Integer, y As Integer) shape.Region.IsVisible(x, y)

                   shape.Shape = Shape_Value.Hexagon
                   ' On a 100 by 140 control, the hexagon reaches the middle of the top, left and
                   ' bottom edges but leaves the corners out.
                   Assert.True(inside(50, 3) AndAlso inside(3, 70) AndAlso inside(50, 137))
                   Assert.False(inside(3, 3) OrElse inside(97, 137))
                   shape.Shape = Shape_Value.Rectangle
                   Assert.True(inside(1, 1) AndAlso inside(98, 138))
                   shape.Shape = Shape_Value.Triangle
                   ' The triangle has its apex at the top middle and its base along the bottom, so
                   ' points near the top corners fall outside.
                   Assert.True(inside(50, 5) AndAlso inside(3, 137) AndAlso inside(96, 137))
                   Assert.False(inside(10, 20) OrElse inside(90, 20))
                   shape.Shape = Shape_Value.Round
                   ' The round shape keeps the centre and the middle of the left side, but not the
                   ' corners.
                   Assert.True(inside(50, 70) AndAlso inside(3, 70))
                   Assert.False(inside(3, 3) OrElse inside(97, 137))

                   shape.Shape = Shape_Value.Rectangle
                   ' Widening to 200 must rebuild the region: (190, 70) is outside the old
                   ' 100-wide rectangle.
                   shape.Size = New Size(200, 140)
                   Assert.True(inside(190, 70))
               End Sub)
    End Sub

    <Fact>
    Public Sub HeaderControlTakesItsHiddenBackImageAsBackgroundWhenPainted()
        UI.Run(Sub()
                   Dim header As New HeaderControl()
                   Assert.Null(header.BackgroundImage)

                   ' Only the snapshot's side effect matters: once the header is painted, its
                   ' background must be the hidden BackImage's picture.
                   UI.Snapshot(header)

                   Assert.NotNull(header.BackImage.Image)
                   Assert.Same(header.BackImage.Image, header.BackgroundImage)
                   Assert.False(header.BackImage.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SetPositionFitsThePictureInThePanelKeepingItsShapeAndCentresIt()
        UI.Run(Sub()
                   Dim panel As New Panel With {.Size = New Size(400, 200)}
                   Dim picture As New PictureBox()
                   panel.Controls.Add(picture)

                   picture.Image = New Bitmap(800, 600)
                   Call New imageposition().SetPosition(panel, picture)
                   ' An 800 by 600 picture in a 400 by 200 panel: the height limits the scale to
                   ' 200 / 600 = 1/3, giving 267 by 200, and the test expects x = 66 to centre it.
                   Assert.Equal(New Rectangle(66, 0, 267, 200), picture.Bounds)

                   picture.Image = New Bitmap(300, 600)
                   Call New imageposition().SetPosition(panel, picture)
                   ' A 300 by 600 picture scales by 1/3 too, to 100 by 200, centred at (400 - 100)
                   ' / 2 = 150.
                   Assert.Equal(New Rectangle(150, 0, 100, 200), picture.Bounds)
               End Sub)
    End Sub
End Class
