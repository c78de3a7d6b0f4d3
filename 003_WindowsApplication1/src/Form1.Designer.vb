Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdNonRec1 As System.Windows.Forms.Button
    Friend WithEvents cmdShowSimple As System.Windows.Forms.Button
    Friend WithEvents cmdShowLineUser As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdNonRec1 = New System.Windows.Forms.Button()
        Me.cmdShowLineUser = New System.Windows.Forms.Button()
        Me.cmdShowSimple = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdNonRec1
        '
        Me.cmdNonRec1.Location = New System.Drawing.Point(384, 24)
        Me.cmdNonRec1.Name = "cmdNonRec1"
        Me.cmdNonRec1.TabIndex = 0
        Me.cmdNonRec1.Text = "non Rect 1"
        '
        'cmdShowLineUser
        '
        Me.cmdShowLineUser.Location = New System.Drawing.Point(112, 24)
        Me.cmdShowLineUser.Name = "cmdShowLineUser"
        Me.cmdShowLineUser.Size = New System.Drawing.Size(120, 23)
        Me.cmdShowLineUser.TabIndex = 1
        Me.cmdShowLineUser.Text = "Show test Form"
        '
        'cmdShowSimple
        '
        Me.cmdShowSimple.Location = New System.Drawing.Point(112, 88)
        Me.cmdShowSimple.Name = "cmdShowSimple"
        Me.cmdShowSimple.Size = New System.Drawing.Size(152, 23)
        Me.cmdShowSimple.TabIndex = 2
        Me.cmdShowSimple.Text = "ShowSimple Line test Form"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 342)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdShowSimple, Me.cmdShowLineUser, Me.cmdNonRec1})
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

End Class
