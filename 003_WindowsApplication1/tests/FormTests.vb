' Tests for the demo application that open each form through Form1's buttons and then check what
' the form shows and does. Click presses a button by control name and pumps the message queue so
' that the handler's effects have happened before any assertion. OpenFrom shows a Form1, clicks
' one of its buttons, takes the newest open form of the requested type and closes Form1. The tests
' then keep using that returned form after Form1 is closed. Each test closes the forms it opened.
Imports System.Reflection
Imports MyGrapicsControls
Imports WindowsApplication1
Imports Xunit

' Each form is reached as the program reaches it: from Form1's buttons.
Public Class FormTests

    ''' <summary>
    ''' The button is found by its Name in the form's top-level controls, and the cast fails if that
    ''' control is not a Button.
    ''' </summary>
    Private Shared Sub Click(ByVal form As Form, ByVal button As String)
        CType(form.Controls(button), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function OpenFrom(Of T As Form)(ByVal button As String) As T
        Dim main As New Form1
        main.Show()
        Click(main, button)
        ' Last returns the most recently opened form of type T among the forms that are open.
        Dim opened As T = Application.OpenForms.OfType(Of T)().Last()
        main.Close()
        Return opened
    End Function

    <Fact>
    Public Sub NonRect1SetsTheWindowsRegionFromThePath()
        Dim main As New Form1
        main.Show()
        ' Before the click the form has no Region, so it is an ordinary rectangle.
        Assert.Null(main.Region)
        Click(main, "cmdNonRec1")
        Assert.NotNull(main.Region)
        ' The shape has an area: the middle of the form stays inside it.
        Assert.True(main.Region.IsVisible(main.ClientSize.Width \ 2, main.ClientSize.Height \ 2))
        main.Close()
    End Sub

    <Fact>
    Public Sub LineStuffShowsTheLineAndWritesChangesBack()
        Dim lineStuff As frmTwo = OpenFrom(Of frmTwo)("cmdShowLineUser")
        Dim line As MyLine = CType(lineStuff.Controls("MyLine1"), MyLine)
        Dim status As Control = lineStuff.Controls("StatusBar1")
        Assert.Equal("Line Stuff", lineStuff.Text)
        ' Checks the starting values: an end of 600, XLarge checked, and the colour label showing
        ' Red's ToString text.
        Assert.Equal(600D, CType(lineStuff.Controls("numEnd"), NumericUpDown).Value)
        Assert.True(CType(lineStuff.Controls("rdoWeightXLarge"), RadioButton).Checked)
        Assert.False(CType(lineStuff.Controls("rdoWeightSmall"), RadioButton).Checked)
        Assert.Equal("Color [Red]", lineStuff.Controls("lblLineColor").Text)
        Assert.False(CType(lineStuff.Controls("chkStyleHatched"), CheckBox).Checked)

        CType(lineStuff.Controls("numEnd"), NumericUpDown).Value = 400
        CType(lineStuff.Controls("rdoWeightMedium"), RadioButton).Checked = True
        CType(lineStuff.Controls("chkStyleHatched"), CheckBox).Checked = True
        ' cmdChange copies the chosen width, weight and style onto the line and reports the new
        ' weight in the status bar.
        Click(lineStuff, "cmdChange")
        Assert.Equal(400, line.LineWidth)
        Assert.Equal(MyLine.LineWeightStyles.Medium, line.LineWeight)
        Assert.Equal(MyLine.LineStyles.Hatched, line.LineStyle)
        Assert.Equal("Weight is Medium", status.Text)

        Click(lineStuff, "Button1")
        Assert.Equal("Weight from last change is Medium", status.Text)

        ' OnClick carries no position, so the point in the status text comes from the mouse move
        ' at (120,3).
        Dim raise = Sub(name As String, args As EventArgs) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(line, {args})
        raise("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 120, 3, 0))
        raise("OnClick", EventArgs.Empty)
        Assert.Equal("You clicked the line at {X=120,Y=3}", status.Text)
        lineStuff.Close()
    End Sub

    <Fact>
    Public Sub TestLineDrawsInTheCheckedWeightsColourAtY100()
        Dim simple As frmOne = OpenFrom(Of frmOne)("cmdShowSimple")
        Dim colours As New Dictionary(Of String, Color) From {
            {"rdoWeightSmall", Color.Black}, {"rdoWeightMedium", Color.Blue}, {"rdoWeightLarge", Color.Red},
            {"rdoWeightXLarge", Color.Cyan}, {"rdoWeightXXLarge", Color.DeepSkyBlue}}
        For Each weight In colours
            CType(simple.Controls(weight.Key), RadioButton).Checked = True
            Click(simple, "cmdlinetest")
            Dim screen As New Bitmap(1, 1)
            ' Reads the real screen pixel at client point (300,100), so the form must be visible
            ' and not covered. Each weight is expected to draw there in its own colour.
            Graphics.FromImage(screen).CopyFromScreen(simple.PointToScreen(New Point(300, 100)), Point.Empty, New Size(1, 1))
            Assert.Equal(weight.Value.ToArgb, screen.GetPixel(0, 0).ToArgb)
        Next
        simple.Close()
    End Sub
End Class
