Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel

<WebService(Namespace:="http://IssueVision.microsoft.com/")> _
Public Class IssueVisionService
    Inherits System.Web.Services.WebService

    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand

    Public Sub New()
        InitializeComponent()
        'Add your own initialization code after the InitializeComponent() call
    End Sub
    Private m_ds As DataSet = New DataSet()

    'Required by the Web Services Designer
    Private Sub InitializeComponent()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=(local);Initial Catalog=IssueVision;User ID=IVUser;Password=<password>;P" & _
            "ersist Security Info=False;"
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "dbo_GetIssueList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Title", "Title"), New System.Data.Common.DataColumnMapping("Description", "Description"), New System.Data.Common.DataColumnMapping("IsOpen", "IsOpen"), New System.Data.Common.DataColumnMapping("Issue Type", "Issue Type"), New System.Data.Common.DataColumnMapping("Assigned To", "Assigned To")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "dbo.[GetIssueList]"
        Me.SqlSelectCommand1.CommandType = System.Data.CommandType.StoredProcedure
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        Me.SqlSelectCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
        Me.SqlSelectCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lastAccessed", System.Data.SqlDbType.DateTime, 8))

    End Sub

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <WebMethod()> _
    Public Function GetIssueList() As DataSet

        ' Every call passes this same fixed date to the stored procedure.
        SqlDataAdapter1.SelectCommand.Parameters("@lastAccessed").Value = #1/1/2000#

        ' Fill opens and closes SqlConnection1 itself when it is closed, and adds rows to the
        ' Issues table of m_ds; a second call on the same instance adds the rows again.
        SqlDataAdapter1.Fill(m_ds, "Issues")

        Return m_ds

    End Function

End Class
