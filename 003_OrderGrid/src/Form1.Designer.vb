Partial Class Form1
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
    Friend WithEvents cmd_Refresh As System.Windows.Forms.Button
    Friend WithEvents gridOrders As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gridOrders = New System.Windows.Forms.DataGrid
        Me.cmd_Refresh = New System.Windows.Forms.Button
        CType(Me.gridOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridOrders
        '
        Me.gridOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridOrders.DataMember = ""
        Me.gridOrders.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridOrders.Location = New System.Drawing.Point(19, 26)
        Me.gridOrders.Name = "gridOrders"
        Me.gridOrders.Size = New System.Drawing.Size(317, 474)
        Me.gridOrders.TabIndex = 0
        '
        'cmd_Refresh
        '
        Me.cmd_Refresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmd_Refresh.Location = New System.Drawing.Point(125, 534)
        Me.cmd_Refresh.Name = "cmd_Refresh"
        Me.cmd_Refresh.Size = New System.Drawing.Size(90, 25)
        Me.cmd_Refresh.TabIndex = 1
        Me.cmd_Refresh.Text = "Refresh"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(355, 583)
        Me.Controls.Add(Me.cmd_Refresh)
        Me.Controls.Add(Me.gridOrders)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.TopMost = True
        CType(Me.gridOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
