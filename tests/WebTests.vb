Imports System.Net
Imports System.Text.RegularExpressions

' One browser on WebForm1: its session cookie keeps the Session's row between postbacks (kept
' here, as Mono's CookieContainer keeps none for the host localhost).
Public Class WebForm1Session

    ''' <summary>
    ''' Holds only the first name=value pair of the last Set-Cookie header; it is sent on every
    ''' request and stays empty until the server sets one.
    ''' </summary>
    Private m_Cookie As String = ""
    ''' <summary>
    ''' The HTML of the last response; a postback reads its hidden fields from here, so the first
    ''' call must be Browse() without a button.
    ''' </summary>
    Public Page As String

    ' Gets the page, or posts it back with a button, and returns the employee id it shows.
    Public Function Browse(Optional ByVal button As String = Nothing) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create("http://localhost/employeemanagement/webform1.aspx"), HttpWebRequest)
        request.Headers("Cookie") = m_Cookie
        If button IsNot Nothing Then
            ' The button arrives already as a form pair, such as "cmdNext=Next", and is posted
            ' unescaped.
            Dim form As String = button
            For Each field As String In New String() {"__VIEWSTATE", "__EVENTVALIDATION"}
                ' The pattern needs id before value; if a field is absent, Groups(1).Value is
                ' empty and the field is posted blank.
                form &= "&" & field & "=" & Uri.EscapeDataString(Regex.Match(Page, "id=""" & field & """ value=""([^""]*)""").Groups(1).Value)
            Next
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New IO.StreamWriter(request.GetRequestStream())
                writer.Write(form)
            End Using
        End If
        Dim response As WebResponse = request.GetResponse()
        ' Without Set-Cookie, the earlier cookie is kept, so the session survives postbacks that
        ' set none.
        If response.Headers("Set-Cookie") IsNot Nothing Then m_Cookie = response.Headers("Set-Cookie").Split(";"c)(0)
        Using reader As New IO.StreamReader(response.GetResponseStream())
            Page = reader.ReadToEnd()
        End Using
        ' The pattern needs value before name; if the textbox is not found, the result is an empty
        ' string.
        Return Regex.Match(Page, "value=""([^""]*)"" name=""txtEmpId""").Groups(1).Value
    End Function

End Class

' Against the running servers, at the addresses as their callers spell them.
Public Class WebTests

    <Fact> Public Sub WebForm1MovesThroughTheEmployeesAndItsServiceFollows()
        Dim page As New WebForm1Session
        Assert.Equal("1", page.Browse())
        Assert.Contains("value=""Hallett"" name=""txtLastName""", page.Page)
        Assert.Equal("2", page.Browse("cmdNext=Next"))
        Assert.Equal("3", page.Browse("cmdNext=Next"))
        ' A third Next stays on 3, so the page does not move past the last employee.
        Assert.Equal("3", page.Browse("cmdNext=Next"))
        Dim service As New OrderGrid.EmployeeServices.EmployeeService
        service.Url = "http://localhost/employeemanagement/employeeservice.asmx"
        ' The service gets none of the page's cookies, yet it is expected to report 3, where the
        ' page stopped.
        Assert.Equal("3", service.GetCurentEmployee())
        Assert.Equal("2", page.Browse("cmdPrevious=Previous"))
        Assert.Equal("1", page.Browse("cmdPrevious=Previous"))
        ' Previous from the first employee stays on 1.
        Assert.Equal("1", page.Browse("cmdPrevious=Previous"))
    End Sub

    <Fact> Public Sub CodeDownloadWebAnswersASoapRequest()
        Dim client As New WebClient
        client.Headers.Add("Content-Type", "text/xml; charset=utf-8")
        ' The SOAPAction value is quoted inside the header.
        client.Headers.Add("SOAPAction", """http://IssueVision.microsoft.com/GetIssueList""")
        Dim reply As String = client.UploadString("http://localhost/CodeDownloadWeb/IssueVisionService.asmx",
            "<?xml version=""1.0""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
            "<GetIssueList xmlns=""http://IssueVision.microsoft.com/"" /></soap:Body></soap:Envelope>")
        ' The reply must hold exactly four IssueID elements.
        Assert.Equal(4, Regex.Matches(reply, "<IssueID>").Count)
        Assert.Contains("<DisplayName>June Dorsey</DisplayName>", reply)
    End Sub

End Class
