<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents EmployeeGrid As System.Windows.Forms.DataGrid
    Friend WithEvents btnLoadEmpl As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents btnOrders As System.Windows.Forms.Button
    Friend WithEvents btnEmpOrds As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EmployeeGrid = New System.Windows.Forms.DataGrid()
        Me.btnLoadEmpl = New System.Windows.Forms.Button()
        Me.btnOrders = New System.Windows.Forms.Button()
        Me.btnEmpOrds = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        CType(Me.EmployeeGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EmployeeGrid
        '
        Me.EmployeeGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmployeeGrid.DataMember = ""
        Me.EmployeeGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.EmployeeGrid.Location = New System.Drawing.Point(19, 69)
        Me.EmployeeGrid.Name = "EmployeeGrid"
        Me.EmployeeGrid.Size = New System.Drawing.Size(519, 233)
        Me.EmployeeGrid.TabIndex = 0
        '
        'btnLoadEmpl
        '
        Me.btnLoadEmpl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLoadEmpl.Location = New System.Drawing.Point(43, 26)
        Me.btnLoadEmpl.Name = "btnLoadEmpl"
        Me.btnLoadEmpl.Size = New System.Drawing.Size(183, 25)
        Me.btnLoadEmpl.TabIndex = 1
        Me.btnLoadEmpl.Text = "Get Employees"
        '
        'btnOrders
        '
        Me.btnOrders.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOrders.Location = New System.Drawing.Point(288, 26)
        Me.btnOrders.Name = "btnOrders"
        Me.btnOrders.Size = New System.Drawing.Size(230, 25)
        Me.btnOrders.TabIndex = 2
        Me.btnOrders.Text = "Get Orders"
        '
        'btnEmpOrds
        '
        Me.btnEmpOrds.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEmpOrds.Location = New System.Drawing.Point(38, 310)
        Me.btnEmpOrds.Name = "btnEmpOrds"
        Me.btnEmpOrds.Size = New System.Drawing.Size(192, 26)
        Me.btnEmpOrds.TabIndex = 3
        Me.btnEmpOrds.Text = "Get Employees and Orders"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(442, 310)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 25)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(556, 351)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.btnEmpOrds)
        Me.Controls.Add(Me.btnOrders)
        Me.Controls.Add(Me.btnLoadEmpl)
        Me.Controls.Add(Me.EmployeeGrid)
        Me.Name = "Form1"
        Me.Text = "Employee Grid"
        CType(Me.EmployeeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
