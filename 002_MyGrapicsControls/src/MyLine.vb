Imports System.Drawing.Drawing2D
Partial Public Class MyLine

    ''' <summary>
    ''' Raised on a click with the pointer position last recorded by MouseMove, in the control's
    ''' client coordinates.
    ''' </summary>
    Public Event LineClick(ByVal ClickedLocation As System.Drawing.Point)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        LogIt("Constructor ----------------------------------- Start ---------------------------------------")

        ' ResizeRedraw makes every size change repaint the whole control, so a new Width or Height
        ' from the property setters or from ResetSize is redrawn at once.
        LogIt("Constructor SetStyle next")
        '
        MyBase.SetStyle(ControlStyles.ResizeRedraw, True)
        LogIt("Constructor End")
    End Sub

    Public Enum LineStyles
        Solid = 0
        Hatched = 1
        TiledImage = 2
    End Enum

    Public Enum LineWeightStyles
        Small = 0
        Medium = 1
        Large = 2
        XLarge = 3
        XXLarge = 4
        Graphic = 5
    End Enum

    ''' <summary>
    ''' The line always runs along Y = 0 from privateStart to privateEnd, so privateEnd.X is the
    ''' line's length and the control's width.
    ''' </summary>
    Dim privateStart As System.Drawing.Point = New Point(0, 0)
    Dim privateEnd As System.Drawing.Point = New Point(Me.Width, 0)
    Dim privateWeight As LineWeightStyles = LineWeightStyles.Small
    ''' <summary>
    ''' The pen thickness in pixels, kept in step with privateWeight by the LineWeight setter and
    ''' used as the control's height.
    ''' </summary>
    Dim privateWeightPixels As Integer = 2
    Dim privateStyle As LineStyles = LineStyles.Solid
    Dim privateColor As System.Drawing.Color = Color.Black
    ''' <summary>
    ''' The last pointer position from MouseMove, kept because the Click event carries no
    ''' coordinates.
    ''' </summary>
    Dim privateCurrentMouseX As Integer
    Dim privateCurrentMouseY As Integer

    ''' <summary>
    ''' Setting the width also resizes the control, for example 300 with a Small weight gives a 300
    ''' by 2 control, then repaints.
    ''' </summary>
    Public Property LineWidth() As Integer
        Get
            ' Returns the value of the private variable.
            Return Me.privateEnd.X
        End Get
        Set(ByVal newWidth As Integer)
            LogIt("LineWidth Set start")
            LogIt("LineWidth = " & CStr(newWidth))
            Me.privateEnd = New Point(newWidth, 0)
            If Me.Width <> Me.privateEnd.X Then Me.Width = privateEnd.X
            ' privateEnd.Y is always 0 here, so the height becomes just the pen thickness.
            If Me.Height <> Me.privateEnd.Y + privateWeightPixels Then Me.Height = Me.privateEnd.Y + privateWeightPixels
            RefreshMe()

            LogIt("LineWidth Set end")
        End Set
    End Property

    Public Property LineColor() As System.Drawing.Color
        Get
            ' Returns the value of the private variable.
            Return Me.privateColor
        End Get
        Set(ByVal newColor As System.Drawing.Color)
            LogIt("LineColor Set start")
            Me.privateColor = newColor
            RefreshMe()
            LogIt("LineColor Set end")
        End Set
    End Property
    Public Property LineStyle() As LineStyles
        Get
            ' Returns the value of the private variable.
            Return Me.privateStyle
        End Get
        Set(ByVal newStyle As LineStyles)
            LogIt("LineStyle Set start")
            Me.privateStyle = newStyle
            RefreshMe()
            LogIt("LineStyle Set end")
        End Set
    End Property

    ''' <summary>
    ''' Maps each weight to a pen thickness in pixels that Paint and ResetSize then use.
    ''' </summary>
    Public Property LineWeight() As LineWeightStyles
        Get
            Return Me.privateWeight
        End Get
        Set(ByVal NewWeight As LineWeightStyles)
            LogIt("LineWeight Set start")
            Me.privateWeight = NewWeight
            LogIt("LineWeight = " & CStr(NewWeight))
            Select Case Me.privateWeight
                Case LineWeightStyles.Small
                    Me.privateWeightPixels = 2
                Case LineWeightStyles.Medium
                    Me.privateWeightPixels = 6
                Case LineWeightStyles.Large
                    Me.privateWeightPixels = 10
                Case LineWeightStyles.XLarge
                    Me.privateWeightPixels = 15
                Case LineWeightStyles.XXLarge
                    Me.privateWeightPixels = 20
                ' Graphic sets no thickness, so the previous pixel value stays in use.
                Case LineWeightStyles.Graphic
            End Select
            LogIt("Lineweight pixels =  = " & CStr(NewWeight))
            RefreshMe()
            LogIt("LineWeight Set end")
        End Set
    End Property

    ''' <summary>
    ''' Resizes the control to the current width and thickness, then draws one line with a pen built
    ''' from the chosen style and colour.
    ''' </summary>
    Private Sub MyLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        LogIt("Paint -- Start event ")

        Try
            ' Makes the size match privateEnd.X and privateWeightPixels before drawing, for
            ' example a Large weight on a 300 pixel line gives 300 by 10.
            Me.ResetSize()
            Select Case privateStyle
                Case LineStyles.Solid
                    LogIt("Paint -- Case Solid ")
                    Dim ourBrush As Brush
                    ourBrush = New SolidBrush(privateColor)
                    Dim OurPen As Pen
                    ' The pen width is the thickness in pixels.
                    OurPen = New Pen(Brush:=ourBrush, Width:=privateWeightPixels)
                    e.Graphics.DrawLine(OurPen, privateStart.X, privateStart.Y, privateEnd.X, privateEnd.Y)
                    OurPen.Dispose()
                    ourBrush.Dispose()
                    LogIt("Paint - weight pixels = " & privateWeightPixels.ToString & " Size " & Me.Size.ToString)
                Case LineStyles.Hatched
                    Dim ourBrush As HatchBrush
                    ' The hatched style fills the pen with a diagonal cross pattern in the line
                    ' colour, so the colour shows only on the pattern's strokes.
                    ourBrush = New HatchBrush(HatchStyle.DiagonalCross, privateColor)
                    Dim OurPen As Pen
                    OurPen = New Pen(Brush:=ourBrush, Width:=privateWeightPixels)
                    e.Graphics.DrawLine(OurPen, privateStart.X, privateStart.Y, privateEnd.X, privateEnd.Y)
                    OurPen.Dispose()
                    ourBrush.Dispose()
                ' TiledImage draws nothing, so the control stays empty.
                Case LineStyles.TiledImage
            End Select
            LogIt("Paint -- Before Catch ")
        Catch ex As Exception
            LogIt("Paint -- Catch error  " & ex.Message)
            Throw New Exception("MyLine UserControl  - " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The reported point is where the pointer last moved inside the control, not a value read at
    ''' click time.
    ''' </summary>
    Private Sub MyLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent LineClick(New Point(privateCurrentMouseX, privateCurrentMouseY))
    End Sub

    Private Sub MyLine_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        privateCurrentMouseX = e.X
        privateCurrentMouseY = e.Y
    End Sub

    Private Sub MyLine_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        LogIt("Layout -- Start event X " & CStr(Me.privateEnd.X) & " Weight " & CStr(Me.privateWeightPixels))

        Try
            LogIt("Layout - weight pixels = " & privateWeightPixels.ToString & " Size " & Me.Size.ToString)

        Catch ex As Exception
            Throw New Exception("Layout -- " & ex.Message)
        End Try
        LogIt("Layout -- End event ")
    End Sub

    ''' <summary>
    ''' The call to Debug.WriteLine exists only in DEBUG builds, so in a release build this method
    ''' does nothing.
    ''' </summary>
    Private Sub LogIt(ByVal LogMessage As String)
#If DEBUG Then
        System.Diagnostics.Debug.WriteLine(LogMessage)

#End If
    End Sub

    ''' <summary>
    ''' Refresh invalidates the control and repaints it at once, so each property setter shows its
    ''' change straight away.
    ''' </summary>
    Private Sub RefreshMe()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Public so callers can force the control's size back to the line's length and thickness.
    ''' </summary>
    Public Sub ResetSize()
        Me.Size = New System.Drawing.Size(Me.privateEnd.X, privateWeightPixels)
    End Sub

End Class
