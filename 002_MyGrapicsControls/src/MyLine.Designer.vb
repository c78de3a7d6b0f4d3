Partial Public Class MyLine
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Friend WithEvents EventLog1 As System.Diagnostics.EventLog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.EventLog1 = New System.Diagnostics.EventLog
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'EventLog1
        '
        Me.EventLog1.Log = "Application"
        Me.EventLog1.Source = "WidgetSuite"
        Me.EventLog1.SynchronizingObject = Me
        '
        'MyLine
        '
        Me.Name = "MyLine"
        Me.Size = New System.Drawing.Size(200, 2)
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
