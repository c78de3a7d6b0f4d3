Option Strict On
Partial Class frmTwo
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdoWeightSmall As System.Windows.Forms.RadioButton
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    Friend WithEvents rdoWeightMedium As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdSelectColor As System.Windows.Forms.Button
    Friend WithEvents rdoWeightLarge As System.Windows.Forms.RadioButton
    Friend WithEvents numEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents rdoWeightXLarge As System.Windows.Forms.RadioButton
    Friend WithEvents MyLine1 As MyGrapicsControls.MyLine
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents rdoWeightXXLarge As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkStyleHatched As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdChange = New System.Windows.Forms.Button()
        Me.numEnd = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.cmdSelectColor = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.rdoWeightSmall = New System.Windows.Forms.RadioButton()
        Me.rdoWeightMedium = New System.Windows.Forms.RadioButton()
        Me.rdoWeightLarge = New System.Windows.Forms.RadioButton()
        Me.lblLineColor = New System.Windows.Forms.Label()
        Me.MyLine1 = New MyGrapicsControls.MyLine()
        Me.rdoWeightXLarge = New System.Windows.Forms.RadioButton()
        Me.rdoWeightXXLarge = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkStyleHatched = New System.Windows.Forms.CheckBox()
        CType(Me.numEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdChange
        '
        Me.cmdChange.Location = New System.Drawing.Point(320, 96)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(144, 23)
        Me.cmdChange.TabIndex = 2
        Me.cmdChange.Text = "Change Line Properties"
        '
        'numEnd
        '
        Me.numEnd.Location = New System.Drawing.Point(96, 112)
        Me.numEnd.Maximum = New Decimal(New Integer() {1400, 0, 0, 0})
        Me.numEnd.Name = "numEnd"
        Me.numEnd.Size = New System.Drawing.Size(72, 20)
        Me.numEnd.TabIndex = 5
        Me.numEnd.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "End"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Weight"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Color"
        '
        'cmdSelectColor
        '
        Me.cmdSelectColor.Location = New System.Drawing.Point(64, 189)
        Me.cmdSelectColor.Name = "cmdSelectColor"
        Me.cmdSelectColor.Size = New System.Drawing.Size(24, 16)
        Me.cmdSelectColor.TabIndex = 9
        Me.cmdSelectColor.Text = "..."
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 304)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(600, 22)
        Me.StatusBar1.TabIndex = 11
        Me.StatusBar1.Text = "StatusBar1"
        '
        'rdoWeightSmall
        '
        Me.rdoWeightSmall.Checked = True
        Me.rdoWeightSmall.Location = New System.Drawing.Point(88, 144)
        Me.rdoWeightSmall.Name = "rdoWeightSmall"
        Me.rdoWeightSmall.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightSmall.TabIndex = 12
        Me.rdoWeightSmall.TabStop = True
        Me.rdoWeightSmall.Text = "Small"
        '
        'rdoWeightMedium
        '
        Me.rdoWeightMedium.Location = New System.Drawing.Point(168, 144)
        Me.rdoWeightMedium.Name = "rdoWeightMedium"
        Me.rdoWeightMedium.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightMedium.TabIndex = 13
        Me.rdoWeightMedium.Text = "Med"
        '
        'rdoWeightLarge
        '
        Me.rdoWeightLarge.Location = New System.Drawing.Point(256, 144)
        Me.rdoWeightLarge.Name = "rdoWeightLarge"
        Me.rdoWeightLarge.Size = New System.Drawing.Size(56, 24)
        Me.rdoWeightLarge.TabIndex = 14
        Me.rdoWeightLarge.Text = "Large"
        '
        'lblLineColor
        '
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.Location = New System.Drawing.Point(96, 192)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.Size = New System.Drawing.Size(0, 13)
        Me.lblLineColor.TabIndex = 15
        '
        'MyLine1
        '
        Me.MyLine1.LineColor = System.Drawing.Color.Red
        Me.MyLine1.LineStyle = MyGrapicsControls.MyLine.LineStyles.Solid
        Me.MyLine1.LineWeight = MyGrapicsControls.MyLine.LineWeightStyles.XLarge
        Me.MyLine1.LineWidth = 600
        Me.MyLine1.Location = New System.Drawing.Point(0, 24)
        Me.MyLine1.Name = "MyLine1"
        Me.MyLine1.Size = New System.Drawing.Size(600, 15)
        Me.MyLine1.TabIndex = 16
        '
        'rdoWeightXLarge
        '
        Me.rdoWeightXLarge.Location = New System.Drawing.Point(336, 144)
        Me.rdoWeightXLarge.Name = "rdoWeightXLarge"
        Me.rdoWeightXLarge.Size = New System.Drawing.Size(64, 24)
        Me.rdoWeightXLarge.TabIndex = 17
        Me.rdoWeightXLarge.Text = "XLarge"
        '
        'rdoWeightXXLarge
        '
        Me.rdoWeightXXLarge.Location = New System.Drawing.Point(432, 144)
        Me.rdoWeightXXLarge.Name = "rdoWeightXXLarge"
        Me.rdoWeightXXLarge.Size = New System.Drawing.Size(72, 24)
        Me.rdoWeightXXLarge.TabIndex = 18
        Me.rdoWeightXXLarge.Text = "XXLarge"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(408, 200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Test line"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 240)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Style"
        '
        'chkStyleHatched
        '
        Me.chkStyleHatched.Location = New System.Drawing.Point(80, 232)
        Me.chkStyleHatched.Name = "chkStyleHatched"
        Me.chkStyleHatched.Size = New System.Drawing.Size(72, 24)
        Me.chkStyleHatched.TabIndex = 23
        Me.chkStyleHatched.Text = "Hatched"
        '
        'frmTwo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 326)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkStyleHatched, Me.Label1, Me.Button1, Me.rdoWeightXXLarge, Me.rdoWeightXLarge, Me.MyLine1, Me.lblLineColor, Me.rdoWeightLarge, Me.rdoWeightMedium, Me.rdoWeightSmall, Me.StatusBar1, Me.cmdSelectColor, Me.Label4, Me.Label3, Me.numEnd, Me.Label2, Me.cmdChange})
        Me.MinimizeBox = False
        Me.Name = "frmTwo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Line Stuff"
        CType(Me.numEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
