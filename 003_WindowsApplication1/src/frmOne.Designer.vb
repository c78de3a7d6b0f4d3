Partial Public Class frmOne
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents rdoWeightLarge As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWeightXLarge As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWeightMedium As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWeightSmall As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdoWeightXXLarge As System.Windows.Forms.RadioButton
    Friend WithEvents cmdlinetest As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoWeightXXLarge = New System.Windows.Forms.RadioButton()
        Me.rdoWeightXLarge = New System.Windows.Forms.RadioButton()
        Me.rdoWeightLarge = New System.Windows.Forms.RadioButton()
        Me.rdoWeightMedium = New System.Windows.Forms.RadioButton()
        Me.rdoWeightSmall = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdlinetest = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rdoWeightXXLarge
        '
        Me.rdoWeightXXLarge.Location = New System.Drawing.Point(500, 151)
        Me.rdoWeightXXLarge.Name = "rdoWeightXXLarge"
        Me.rdoWeightXXLarge.Size = New System.Drawing.Size(72, 24)
        Me.rdoWeightXXLarge.TabIndex = 24
        Me.rdoWeightXXLarge.Text = "XXLarge"
        '
        'rdoWeightXLarge
        '
        Me.rdoWeightXLarge.Location = New System.Drawing.Point(404, 151)
        Me.rdoWeightXLarge.Name = "rdoWeightXLarge"
        Me.rdoWeightXLarge.Size = New System.Drawing.Size(64, 24)
        Me.rdoWeightXLarge.TabIndex = 23
        Me.rdoWeightXLarge.Text = "XLarge"
        '
        'rdoWeightLarge
        '
        Me.rdoWeightLarge.Location = New System.Drawing.Point(324, 151)
        Me.rdoWeightLarge.Name = "rdoWeightLarge"
        Me.rdoWeightLarge.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightLarge.TabIndex = 22
        Me.rdoWeightLarge.Text = "Large"
        '
        'rdoWeightMedium
        '
        Me.rdoWeightMedium.Location = New System.Drawing.Point(236, 151)
        Me.rdoWeightMedium.Name = "rdoWeightMedium"
        Me.rdoWeightMedium.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightMedium.TabIndex = 21
        Me.rdoWeightMedium.Text = "Med"
        '
        'rdoWeightSmall
        '
        Me.rdoWeightSmall.Checked = True
        Me.rdoWeightSmall.Location = New System.Drawing.Point(156, 151)
        Me.rdoWeightSmall.Name = "rdoWeightSmall"
        Me.rdoWeightSmall.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightSmall.TabIndex = 20
        Me.rdoWeightSmall.TabStop = True
        Me.rdoWeightSmall.Text = "Small"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(100, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Weight"
        '
        'cmdlinetest
        '
        Me.cmdlinetest.Location = New System.Drawing.Point(424, 40)
        Me.cmdlinetest.Name = "cmdlinetest"
        Me.cmdlinetest.TabIndex = 25
        Me.cmdlinetest.Text = "Test Line"
        '
        'frmOne
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 326)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdlinetest, Me.rdoWeightXXLarge, Me.rdoWeightXLarge, Me.rdoWeightLarge, Me.rdoWeightMedium, Me.rdoWeightSmall, Me.Label3})
        Me.Name = "frmOne"
        Me.Text = "frmOne"
        Me.ResumeLayout(False)

    End Sub

End Class
