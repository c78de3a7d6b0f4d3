' Tests for MyLine that check its size, painting and click event. ShowLine places the control on a
' visible form and then sets its width, so each later property change is painted at once.
' PaintedRow renders the control into a bitmap and samples one pixel row so that painted colours
' can be compared. Each test closes its host form through FindForm.
Imports System.Reflection
Imports MyGrapicsControls
Imports Xunit

Public Class MyLineTests

    ' On a shown form, so that each setter's Refresh paints at once, as in the program.
    Private Shared Function ShowLine(ByVal width As Integer) As MyLine
        Dim host As New Form
        Dim line As New MyLine
        host.Controls.Add(line)
        host.Show()
        line.LineWidth = width
        Return line
    End Function

    ''' <summary>
    ''' Renders the control into a bitmap of its own size and reads every pixel of row 1. The
    ''' smallest thickness tested is 2 pixels, so that row always exists.
    ''' </summary>
    Private Shared Function PaintedRow(ByVal line As MyLine) As Color()
        Dim picture As New Bitmap(line.Width, line.Height)
        line.DrawToBitmap(picture, New Rectangle(0, 0, line.Width, line.Height))
        Return Enumerable.Range(0, line.Width).Select(Function(x) picture.GetPixel(x, 1)).ToArray()
    End Function

    <Fact>
    Public Sub WidthSetsTheLengthAndEachWeightTheThickness()
        ' With only the width set to 300, the height is 2, the same as the Small and Graphic
        ' weights.
        Dim line As MyLine = ShowLine(300)
        Assert.Equal(New Size(300, 2), line.Size)

        ' Small and Graphic come last, so the loop also checks that the height shrinks back after
        ' the thicker weights.
        Dim pixels As New Dictionary(Of MyLine.LineWeightStyles, Integer) From {
            {MyLine.LineWeightStyles.Medium, 6}, {MyLine.LineWeightStyles.Large, 10},
            {MyLine.LineWeightStyles.XLarge, 15}, {MyLine.LineWeightStyles.XXLarge, 20},
            {MyLine.LineWeightStyles.Small, 2}, {MyLine.LineWeightStyles.Graphic, 2}}
        For Each weight In pixels
            line.LineWeight = weight.Key
            Assert.Equal(New Size(300, weight.Value), line.Size)
        Next
        line.FindForm().Close()
    End Sub

    <Fact>
    Public Sub PaintsSolidInTheColourHatchedAsAPatternAndTiledImageNothing()
        Dim line As MyLine = ShowLine(100)
        line.LineWeight = MyLine.LineWeightStyles.Large
        line.LineColor = Color.Red
        ' The default solid style must give exact red across the whole sampled row.
        Assert.All(PaintedRow(line), Sub(pixel) Assert.Equal(Color.Red.ToArgb, pixel.ToArgb))

        line.LineStyle = MyLine.LineStyles.Hatched
        Dim hatched As Color() = PaintedRow(line)
        ' Hatched only requires both black pixels and strongly red pixels somewhere in the row,
        ' not any particular layout.
        Assert.Contains(hatched, Function(pixel) pixel.ToArgb = Color.Black.ToArgb)
        Assert.Contains(hatched, Function(pixel) pixel.R > 200 AndAlso pixel.G = 0 AndAlso pixel.B = 0)

        line.LineStyle = MyLine.LineStyles.TiledImage
        ' TiledImage leaves every sampled pixel at the control's BackColor.
        Assert.All(PaintedRow(line), Sub(pixel) Assert.Equal(line.BackColor.ToArgb, pixel.ToArgb))
        line.FindForm().Close()
    End Sub

    <Fact>
    Public Sub AClickRaisesLineClickWithTheLastMouseMovePosition()
        Dim line As MyLine = ShowLine(300)
        Dim clickedAt As Point
        AddHandler line.LineClick, Sub(location) clickedAt = location

        ' Calls Control's protected OnMouseMove and OnClick through reflection to simulate input
        ' without a real mouse. OnClick carries no position, so the point (120,1) that LineClick
        ' reports can only come from the earlier move.
        Dim raise = Sub(name As String, args As EventArgs) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(line, {args})
        raise("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 120, 1, 0))
        raise("OnClick", EventArgs.Empty)

        Assert.Equal(New Point(120, 1), clickedAt)
        line.FindForm().Close()
    End Sub
End Class
