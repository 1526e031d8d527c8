Partial Class FileContentsForm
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

    Friend WithEvents lblFileContents As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFileContents = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblFileContents
        '
        Me.lblFileContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFileContents.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileContents.Location = New System.Drawing.Point(0, 0)
        Me.lblFileContents.Name = "lblFileContents"
        Me.lblFileContents.Size = New System.Drawing.Size(504, 326)
        Me.lblFileContents.TabIndex = 0
        '
        'FileContentsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 326)
        Me.Controls.Add(Me.lblFileContents)
        Me.Name = "FileContentsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File Contents of"
        Me.ResumeLayout(False)

    End Sub

End Class
