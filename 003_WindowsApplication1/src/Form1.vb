Public Class Form1

    ''' <summary>
    ''' Entry point: runs Form1's message loop until that window closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdNonRec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNonRec1.Click
        Dim testPath As System.Drawing.Drawing2D.GraphicsPath
        Dim wid As Integer
        Dim hit As Integer
        testPath = New System.Drawing.Drawing2D.GraphicsPath
        wid = Me.ClientSize.Width
        hit = Me.ClientSize.Height
        ' The start point is shifted by the window's screen position, so moving the form changes
        ' the shape; e.g. a 576x342 client area at Left 100, Top 50 gives a line from (476,292) to
        ' (576,342).
        testPath.AddLine(New System.Drawing.Point(wid - (Me.Left), hit - (Me.Top)), New System.Drawing.Point(wid, hit))
        Me.Region = New System.Drawing.Region(testPath)

    End Sub

    ''' <summary>
    ''' Each click opens another independent modeless window; Show returns at once and no reference
    ''' is kept.
    ''' </summary>
    Private Sub cmdShowLineUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowLineUser.Click
        Dim showme As frmTwo
        showme = New frmTwo
        showme.Show()
    End Sub

    Private Sub cmdShowSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowSimple.Click
        Dim showme As frmOne
        showme = New frmOne
        showme.Show()
    End Sub
End Class
