' Exposes two web methods: one returns the orders DataSet that EmployeeDataService.Employee gives
' for an employee ID, the other returns the "EmpId" cache entry as a string.
Imports System.Web.Services

<WebService(Namespace:="http://tempuri.org/EmployeeManagement/EmployeeService")> Public Class EmployeeService
	Inherits System.Web.Services.WebService

    <WebMethod()> Function GetOrders(ByVal strEmpID As String) As Data.DataSet
        Dim x As New EmployeeDataService.Employee

        GetOrders = x.GetOrders(strEmpID)
    End Function
    <WebMethod()> Function GetCurentEmployee() As String
        ' The Cache is shared by the whole application rather than kept per user or session.
        Return CStr(System.Web.HttpContext.Current.Cache.Get("EmpId"))
    End Function

End Class
