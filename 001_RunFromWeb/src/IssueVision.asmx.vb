' Serves one web method that runs the GetIssueList stored procedure and returns its rows as a
' DataSet. The constructor builds the connection, adapter and command, taking the connection
' string from application settings, and each call fills the instance's DataSet.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Data.SqlClient

<WebService(Namespace:="http://tempuri.org/DevDays2004_RunFromWeb/IssueVisionService")> _
Public Class IssueVisionService
    Inherits System.Web.Services.WebService

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call
    End Sub
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = CType(configurationAppSettings.GetValue("SqlConnection1.ConnectionString", GetType(System.String)), String)
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "GetIssueList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("IssueID", "IssueID"), New System.Data.Common.DataColumnMapping("StafferID", "StafferID"), New System.Data.Common.DataColumnMapping("IssueTypeID", "IssueTypeID"), New System.Data.Common.DataColumnMapping("Title", "Title"), New System.Data.Common.DataColumnMapping("Description", "Description"), New System.Data.Common.DataColumnMapping("DateOpened", "DateOpened"), New System.Data.Common.DataColumnMapping("DateClosed", "DateClosed"), New System.Data.Common.DataColumnMapping("IsOpen", "IsOpen"), New System.Data.Common.DataColumnMapping("DateModified", "DateModified"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("DisplayName", "DisplayName"), New System.Data.Common.DataColumnMapping("IssueType", "IssueType")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "[GetIssueList]"
        Me.SqlSelectCommand1.CommandType = System.Data.CommandType.StoredProcedure
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        Me.SqlSelectCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
        Me.SqlSelectCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lastAccessed", System.Data.SqlDbType.DateTime, 8))

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <WebMethod()> _
    Public Function GetIssueList() As DataSet
        ' The procedure's only input gets a fixed value, so every call uses the same cutoff.
        Me.SqlDataAdapter1.SelectCommand.Parameters("@lastAccessed").Value = #1/1/2000#
        ' Fill opens and closes the connection itself, adding rows to an Issues table in m_ds.
        Me.SqlDataAdapter1.Fill(m_ds, "Issues")
        Return m_ds
    End Function

    ''' <summary>
    ''' Created once per service instance and reused by each GetIssueList call on it.
    ''' </summary>
    Private m_ds As New DataSet

End Class
