' Provides a SOAP client for an employee data service that returns DataSets. Each operation has a
' blocking call and a Begin/End pair. All of them pass the operation name and an argument array to
' the base class's Invoke, BeginInvoke or EndInvoke, then cast the first result element to
' DataSet. The constructor sets a default Url, which callers may replace before calling.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EmployeeServices1
    
    <System.Web.Services.WebServiceBindingAttribute(Name:="EmployeeSoap", [Namespace]:="http://localhost/EmployeeDataService"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Employee
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' This is only the default endpoint, and a Url assigned after construction takes
            ' precedence for later calls.
            Me.Url = "http://localhost/EmployeeDataService/GetEmployeeData.asmx"
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/EmployeeDataService/GetEmployees", RequestNamespace:="http://localhost/EmployeeDataService", ResponseNamespace:="http://localhost/EmployeeDataService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEmployees() As System.Data.DataSet
            ' An empty array is sent because GetEmployees takes no parameters.
            Dim results() As Object = Me.Invoke("GetEmployees", New Object(-1) {})
            ' The service's single return value arrives as element 0 of the results array.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetEmployees(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This returns at once, and the DataSet is collected by passing the returned
            ' IAsyncResult to EndGetEmployees.
            Return Me.BeginInvoke("GetEmployees", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetEmployees(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/EmployeeDataService/GetOrders", RequestNamespace:="http://localhost/EmployeeDataService", ResponseNamespace:="http://localhost/EmployeeDataService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrders(ByVal strEmpID As String) As System.Data.DataSet
            ' Array positions map to the service's parameters in order, so strEmpID is sent as its
            ' only argument.
            Dim results() As Object = Me.Invoke("GetOrders", New Object() {strEmpID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetOrders(ByVal strEmpID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetOrders", New Object() {strEmpID}, callback, asyncState)
        End Function
        
        Public Function EndGetOrders(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits for the call to finish and raises any SOAP fault here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
End Namespace
