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
        testPath = New System.Drawing.Drawing2D.GraphicsPath
        ' An ellipse filling the client area, e.g. 576 wide and 342 high; the window keeps only
        ' what lies inside it.
        testPath.AddEllipse(0, 0, Me.ClientSize.Width, Me.ClientSize.Height)
        Dim oldRegion As System.Drawing.Region = Me.Region
        Me.Region = New System.Drawing.Region(testPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        testPath.Dispose()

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
