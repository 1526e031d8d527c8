' Client-side SOAP proxy for the issue web service. The constructor sets the endpoint Url.
' GetIssueList sends a request with no arguments and returns the DataSet from the reply. The
' Begin/End pair makes the same call asynchronously, and EndGetIssueList must get the IAsyncResult
' that BeginGetIssueList returned.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    <System.Web.Services.WebServiceBindingAttribute(Name:="IssueVisionServiceSoap", [Namespace]:="http://tempuri.org/DevDays2004_RunFromWeb/IssueVisionService"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IssueVisionService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' Url is a settable property, so callers can change it after construction to reach
            ' another server.
            Me.Url = "http://localhost/DevDays2004_RunFromWeb/IssueVisionService.asmx"
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DevDays2004_RunFromWeb/IssueVisionService/GetIssueList", RequestNamespace:="http://tempuri.org/DevDays2004_RunFromWeb/IssueVisionService", ResponseNamespace:="http://tempuri.org/DevDays2004_RunFromWeb/IssueVisionService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIssueList() As System.Data.DataSet
            ' Invoke reads the SoapDocumentMethod attribute on this method to form the request.
            ' The empty array means no parameters, and element 0 of the result holds the response.
            Dim results() As Object = Me.Invoke("GetIssueList", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetIssueList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetIssueList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetIssueList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
End Namespace
