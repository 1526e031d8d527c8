''' <summary>
''' On load, fetches the issue list as a DataSet from the web service and binds its Issues table to
''' the grid, the status bar count and two charts. Toolbar clicks show a chosen file's text, and a
''' menu item closes the form.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_ds As DataSet = New DataSet

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iiserv As localhost.IssueVisionService = _
            New localhost.IssueVisionService
        ' This synchronous call holds the UI thread until the service replies.
        m_ds = iiserv.GetIssueList
        Me.DataGrid1.DataSource = m_ds.Tables("Issues")
        Me.StatusBar1.Text = m_ds.Tables("Issues").Rows.Count & " issues"
        ' Both charts share the grid's table and differ only in the column name given as
        ' DataMember.
        Me.CustomChart1.DataSource = m_ds.Tables("Issues")
        Me.CustomChart1.DataMember = "StafferID"
        Me.CustomChart2.DataSource = m_ds.Tables("Issues")
        Me.CustomChart2.DataMember = "IssueTypeID"
    End Sub

    ''' <summary>
    ''' The clicked button is not checked, so every toolbar button opens the dialog. Cancelling does
    ''' nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            Dim ofd As OpenFileDialog = New OpenFileDialog
            Dim dr As DialogResult = ofd.ShowDialog()
            If dr = DialogResult.OK Then
                ' Using disposes the reader, and with it the stream from OpenFile.
                Using sr As System.IO.StreamReader = _
                    New System.IO.StreamReader(ofd.OpenFile)
                    MessageBox.Show(sr.ReadToEnd)
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
    End Sub

End Class
