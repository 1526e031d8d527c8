Partial Public Class ChartForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents CustomChart1 As ClassLibrary1.CustomChart
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CustomChart1 = New ClassLibrary1.CustomChart()
        Me.SuspendLayout()
        '
        'CustomChart1
        '
        Me.CustomChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomChart1.Location = New System.Drawing.Point(0, 0)
        Me.CustomChart1.Name = "CustomChart1"
        Me.CustomChart1.PieChart = False
        Me.CustomChart1.Size = New System.Drawing.Size(392, 310)
        Me.CustomChart1.TabIndex = 5
        '
        'ChartForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 310)
        Me.Controls.Add(Me.CustomChart1)
        Me.Name = "ChartForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Priority Summary Chart"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
