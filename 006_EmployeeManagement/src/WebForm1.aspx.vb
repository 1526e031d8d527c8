Public Class WebForm1
Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Data is fetched only on the first request; postbacks read it back from Cache and the
    ' position from Session.
    If Not IsPostBack Then
        Dim dsData As New Data.DataSet

        Dim x As New EmployeeDataService.Employee

        'get the employee DataSet back from the Web Service
        dsData = x.GetEmployees

        'Save the DataSet in Cache for later use; postbacks read it back, so memory pressure may not remove it
        '(removed first, as Mono's Cache fails to replace a NotRemovable item in place)
        Cache.Remove("DataSet")
        Cache.Insert("DataSet", dsData, Nothing, Caching.Cache.NoAbsoluteExpiration, Caching.Cache.NoSlidingExpiration, Caching.CacheItemPriority.NotRemovable, Nothing)
        Cache.Insert("EmpId", 0)

        ' This is a row position, not an employee ID; the buttons keep it between 0 and row count
        ' minus 1.
        Session("Index") = 0

        ' Shows the first row, if any; with no employees the form stays empty.
        If dsData.Tables(0).Rows.Count > 0 Then UpdateData(0)

    End If

End Sub
    'To be called when the Next and Previous buttons are clicked
    'just to make the code simpler
    Private Sub UpdateData(ByVal strEmpIndex)
        Dim dsData As New Data.DataSet

        'get the employee DataSet from Cache
        dsData = CType(Cache.Get("DataSet"), Data.DataSet)

        'Use the Index of the current Employee to locate the data
        'in the DataSet

        txtEmpId.Text = dsData.Tables(0).Rows(strEmpIndex).ItemArray(0)
        'update Cache with ID of current Employee
        Cache.Insert("EmpId", txtEmpId.Text)

        ' Columns run ID, last name, first name, title, hire date, so first name is column 2.
        txtFirstName.Text = dsData.Tables(0).Rows(strEmpIndex).ItemArray(2)
        txtLastName.Text = dsData.Tables(0).Rows(strEmpIndex).ItemArray(1)
        txtTitle.Text = dsData.Tables(0).Rows(strEmpIndex).ItemArray(3)
        txtHireDate.Text = dsData.Tables(0).Rows(strEmpIndex).ItemArray(4)

    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim dsData As New Data.DataSet

        dsData = CType(Cache.Get("DataSet"), Data.DataSet)

        Dim strEmpIndex As String
        strEmpIndex = Session("Index")

        ' With 9 rows the last index is 8, so Next stops there.
        If CDbl(strEmpIndex) < dsData.Tables(0).Rows.Count - 1 Then
            strEmpIndex = CDbl(strEmpIndex) + 1
            ' The row is shown before the index is saved, so a failed lookup leaves Session on the
            ' old row.
            UpdateData(strEmpIndex)
            Session("Index") = strEmpIndex
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim strEmpIndex As String
        strEmpIndex = Session("Index")

        'Don't bother going less than 0
        If CDbl(strEmpIndex) > 0 Then
            strEmpIndex = CDbl(strEmpIndex) - 1
            UpdateData(strEmpIndex)
            Session("Index") = strEmpIndex
        End If

    End Sub
End Class
