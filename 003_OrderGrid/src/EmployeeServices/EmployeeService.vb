' Acts as a client proxy for a SOAP web service, built on the framework's SoapHttpClientProtocol,
' which does all the serialization and HTTP transport. Each remote operation comes in two forms: a
' blocking call, and a Begin/End pair for asynchronous use. Invoke and EndInvoke return an object
' array whose first element is the operation's return value, cast here to a DataSet or a String.
' The constructor sets a default endpoint Url, and callers may replace it before making any call.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EmployeeServices
    
    ''' <summary>
    ''' The binding name and namespace must match the service's published binding, or the service
    ''' will not recognize the requests. DebuggerStepThrough makes the debugger step over these
    ''' members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EmployeeServiceSoap", [Namespace]:="http://tempuri.org/EmployeeManagement/EmployeeService")>  _
    Public Class EmployeeService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This is only the default endpoint, and Form1 overwrites Url on each proxy it
            ' creates.
            Me.Url = "http://localhost/EmployeeManagement/EmployeeService.asmx"
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmployeeManagement/EmployeeService/GetOrders", RequestNamespace:="http://tempuri.org/EmployeeManagement/EmployeeService", ResponseNamespace:="http://tempuri.org/EmployeeManagement/EmployeeService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrders(ByVal strEmpID As String) As System.Data.DataSet
            ' The call blocks until the service replies. strEmpID is sent as the only parameter,
            ' wrapped in an element named after the operation. A SOAP fault surfaces as an
            ' exception.
            Dim results() As Object = Me.Invoke("GetOrders", New Object() {strEmpID})
            ' Element 0 holds the operation's return value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetOrders(ByVal strEmpID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The call returns at once, and callback runs when the reply arrives. The returned
            ' IAsyncResult must be passed to EndGetOrders.
            Return Me.BeginInvoke("GetOrders", New Object() {strEmpID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetOrders(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits for the call to complete and rethrows any error raised during it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmployeeManagement/EmployeeService/GetCurentEmployee", RequestNamespace:="http://tempuri.org/EmployeeManagement/EmployeeService", ResponseNamespace:="http://tempuri.org/EmployeeManagement/EmployeeService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurentEmployee() As String
            ' New Object(-1) {} is an empty array, because this operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetCurentEmployee", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetCurentEmployee(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pair this with EndGetCurentEmployee, passing the IAsyncResult it returns.
            Return Me.BeginInvoke("GetCurentEmployee", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetCurentEmployee(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
    
End Namespace
