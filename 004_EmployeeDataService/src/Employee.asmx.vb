Imports System.Web.Services
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Clients bind to this XML namespace, so changing it changes the service contract.
''' </summary>
<WebService(Namespace:="http://localhost/EmployeeDataService")> _
Public Class Employee
    Inherits System.Web.Services.WebService

#Region " Component Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

    End Sub

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ' The login and its rights are the deployment's: the SQL_CONNECTION_STRING setting of web.config.
    Private ReadOnly SQL_CONNECTION_STRING As String = CType(New System.Configuration.AppSettingsReader().GetValue("SQL_CONNECTION_STRING", GetType(String)), String)
    <WebMethod()> Public Function GetEmployees() As DataSet
        Dim objDSEmployees As New DataSet
        Dim sqlConnection1 As New SqlClient.SqlConnection(SQL_CONNECTION_STRING)
        Dim sqlDataAdapter As SqlClient.SqlDataAdapter
        Try
            Dim SelectCMD As New SqlClient.SqlCommand("SELECT EmployeeID, LastName, FirstName, Title, HireDate FROM Employees", sqlConnection1)
            sqlDataAdapter = New SqlClient.SqlDataAdapter(SelectCMD)
            sqlDataAdapter.Fill(objDSEmployees, "Employees")
        Catch objException As Exception
            Throw
        Finally
            If sqlConnection1.State = ConnectionState.Open Then
                sqlConnection1.Close()
            End If
        End Try

        Return objDSEmployees
    End Function

    ''' <summary>
    ''' The id is text converted to Double on comparison; a non-numeric value throws, and the error
    ''' reaches the caller as any other failure does.
    ''' </summary>
    <WebMethod()> Public Function GetOrders(ByVal strEmpID As String) As DataSet
        Dim objDSOrders As New DataSet
        Dim sqlConnection1 As New SqlClient.SqlConnection(SQL_CONNECTION_STRING)
        Dim sqlDataAdapter As SqlClient.SqlDataAdapter
        Try
            Dim strQuery As String

            strQuery = "SELECT o.OrderID, o.OrderDate, o.ShippedDate, p.ProductName "
            ' A negative id means all employees, so each row carries EmployeeID to tell them
            ' apart.
            If (strEmpID < 0) Then strQuery += ", o.EmployeeID "
            ' The tabs are the only whitespace between the joined clauses; without them the SQL
            ' words run together.
            strQuery += " FROM [Order Details] od " & _
                    vbTab & vbTab & "INNER JOIN Orders o ON od.OrderID = o.OrderID" & _
                    vbTab & vbTab & "INNER JOIN Products p ON p.ProductID = od.ProductID"
            If strEmpID > -1 Then strQuery = strQuery & vbTab & vbTab & "WHERE o.EmployeeID = @EmpID"

            Dim SelectCMD As New SqlClient.SqlCommand(strQuery, sqlConnection1)
            ' The parameter is added under the same test as the WHERE clause, so @EmpID is bound
            ' only when the query names it; "5" becomes 5.0.
            If strEmpID > -1 Then SelectCMD.Parameters.Add("@EmpID", SqlDbType.Float).Value = CDbl(strEmpID)
            sqlDataAdapter = New SqlClient.SqlDataAdapter(SelectCMD)
            sqlDataAdapter.Fill(objDSOrders, "Orders")
        Catch objException As Exception
            Throw
        Finally
            If sqlConnection1.State = ConnectionState.Open Then
                sqlConnection1.Close()
            End If
        End Try

        Return objDSOrders
    End Function
End Class
