' The data calls in-process, against the running SQL Server stand-in.
Public Class DataTests

    <Fact> Public Sub GetOrdersTakesOneEmployeeAllOfThemOrNone()
        ReadTestsConfig()
        Dim service As New EmployeeDataService.Employee
        ' Employee "2" has only order 102. "-1" returns the orders of all employees, and text that
        ' is not a number throws InvalidCastException.
        Assert.Equal(New String() {"102"}, Column(service.GetOrders("2").Tables(0), "OrderID"))
        Dim all As DataSet = service.GetOrders("-1")
        Assert.Equal(New String() {"1", "1", "2", "1"}, Column(all.Tables(0), "EmployeeID"))
        Assert.Throws(Of InvalidCastException)(Function() service.GetOrders("two"))
    End Sub

    <Fact> Public Sub GetIssueListLeavesOutIssuesUnchangedSince2000()
        ' The issues are read from the DataSet's table named Issues; four are expected, in IssueID
        ' order.
        Dim issues As DataTable = New CodeDownloadWeb.IssueVisionService().GetIssueList().Tables("Issues")
        Assert.Equal(New String() {"1", "2", "3", "4"}, Column(issues, "IssueID"))
        Assert.Equal("Peter Kamau", Column(issues, "DisplayName")(2))
        Assert.Equal("Feature Request", Column(issues, "IssueType")(1))
    End Sub

End Class
