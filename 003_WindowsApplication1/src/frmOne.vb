Public Class frmOne

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdlinetest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlinetest.Click
        'this will ocmpile in .Net but not VB6
        Dim DrawColor As System.Drawing.Color
        Dim PenWidth As Int32
        ' The radio buttons share one container, so at most one is checked; Small starts checked,
        ' giving a 2-pixel black pen by default.
        If rdoWeightSmall.Checked = True Then
            PenWidth = 2
            DrawColor = System.Drawing.Color.Black
        ElseIf rdoWeightMedium.Checked = True Then
            PenWidth = 6
            DrawColor = System.Drawing.Color.Blue
        ElseIf rdoWeightLarge.Checked = True Then
            PenWidth = 8
            DrawColor = System.Drawing.Color.Red
        ElseIf rdoWeightXLarge.Checked = True Then
            PenWidth = 12
            DrawColor = System.Drawing.Color.Cyan
        ElseIf rdoWeightXXLarge.Checked = True Then
            PenWidth = 16
            DrawColor = System.Drawing.Color.DeepSkyBlue
        End If

        Dim MyPen As System.Drawing.Pen
        MyPen = New System.Drawing.Pen(DrawColor, PenWidth)

        'create a reference to draw on yourself
        Dim Me_g As System.Drawing.Graphics

        Me_g = Me.CreateGraphics
        ' A horizontal 400-pixel line at y = 100 in client coordinates, since y1 equals y2.
        Dim x1 As Single = 100.0
        Dim y1 As Single = 100.0
        Dim x2 As Single = 500.0
        Dim y2 As Single = 100.0

        'like the clear method or as a control you would invalidate() it
        Me.Refresh()

        ' Refresh first repaints the form and erases the previous line, so a thinner line is not
        ' drawn over an older thicker one. The line is drawn outside a Paint handler, so the next
        ' repaint, such as after a resize, wipes it.
        Me_g.DrawLine(MyPen, x1, y1, x2, y2)
        Me_g.Dispose()
        MyPen.Dispose()

    End Sub


End Class
