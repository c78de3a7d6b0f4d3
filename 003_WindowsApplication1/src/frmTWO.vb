Option Strict On
Public Class frmTwo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Copies the line's current settings into the editing controls so the form opens showing what
    ''' the line already has. Nothing is written back to the line until cmdChange is clicked.
    ''' </summary>
    Private Sub frmTwo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize values and settings.
        numEnd.Value = MyLine1.LineWidth
        lblLineColor.Text = MyLine1.LineColor.ToString

        ' With the designer's XLarge weight, rdoWeightXLarge becomes checked and the radio-button
        ' group clears the default Small. A weight not listed here leaves Small checked.
        Select Case MyLine1.LineWeight
            Case MyGrapicsControls.MyLine.LineWeightStyles.Small
                rdoWeightSmall.Checked = True
            Case MyGrapicsControls.MyLine.LineWeightStyles.Medium
                rdoWeightMedium.Checked = True
            Case MyGrapicsControls.MyLine.LineWeightStyles.Large
                rdoWeightLarge.Checked = True
            Case MyGrapicsControls.MyLine.LineWeightStyles.XLarge
                rdoWeightXLarge.Checked = True
            Case MyGrapicsControls.MyLine.LineWeightStyles.XXLarge
                rdoWeightXXLarge.Checked = True
        End Select

        ' Any style other than Hatched is shown as unchecked, which cmdChange then turns into
        ' Solid.
        If MyLine1.LineStyle = MyGrapicsControls.MyLine.LineStyles.Hatched Then
            chkStyleHatched.Checked = True
        Else
            chkStyleHatched.Checked = False
        End If


    End Sub

    Private Sub frmTwo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    ''' <summary>
    ''' Writes every control's value back to the line at once.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        ' alter the existing line according to settings.
        MyLine1.LineWidth = CInt(numEnd.Value)

        ' The radio buttons are mutually exclusive, so at most one branch runs. If none is
        ' checked, the weight stays unchanged.
        If rdoWeightSmall.Checked = True Then
            MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.Small
        ElseIf rdoWeightMedium.Checked = True Then
            MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.Medium
        ElseIf rdoWeightLarge.Checked = True Then
            MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.Large
        ElseIf rdoWeightXLarge.Checked = True Then
            MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.XLarge
        ElseIf rdoWeightXXLarge.Checked = True Then
            MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.XXLarge
        End If

        If chkStyleHatched.Checked = True Then
            MyLine1.LineStyle = MyGrapicsControls.MyLine.LineStyles.Hatched
        Else
            MyLine1.LineStyle = MyGrapicsControls.MyLine.LineStyles.Solid
        End If

        ' The enum prints by name, for example "Weight is Medium".
        StatusBar1.Text = "Weight is " & MyLine1.LineWeight.ToString

    End Sub

    Private Sub cmdSelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectColor.Click
        Dim dlgColorChanger As New ColorDialog
        dlgColorChanger.ShowHelp = True

        ' If the dialog is cancelled, both the colour and the label stay as they were.
        If dlgColorChanger.ShowDialog = Windows.Forms.DialogResult.OK Then
            MyLine1.LineColor = dlgColorChanger.Color
            lblLineColor.Text = MyLine1.LineColor.ToString
        End If

    End Sub


    Private Sub MyLine1_LineClick(ByVal ClickedLocation As System.Drawing.Point) Handles MyLine1.LineClick
        ' Shows the point the line reports, for example "{X=120,Y=7}".
        StatusBar1.Text = "You clicked the line at " & ClickedLocation.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Shows the line weight after changes, redraws line after changes.
        StatusBar1.Text = "Weight from last change is " & MyLine1.LineWeight.ToString
        ' Refresh repaints the line at once rather than waiting for the next paint cycle.
        MyLine1.Refresh()
    End Sub
End Class
