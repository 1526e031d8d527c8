''' <summary>
''' Shows the current employee's orders in a grid. GetandBind asks the service which employee is
''' current, stores that id in mstrEmpId, and binds that employee's orders. It runs on load and on
''' Refresh. On activation, Check refetches only when the service reports a different employee than
''' the stored one. Each step creates its own proxy and calls it synchronously on the UI thread.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The last employee id bound to the grid, which Check compares against.
    ''' </summary>
    Dim mstrEmpId As String = "0"

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub cmd_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Refresh.Click
        GetandBind()
    End Sub

    Private Sub GetandBind()
        Dim dsOrders As New DataSet
        Dim objService As New EmployeeServices.EmployeeService
        objService.Url = "http://localhost/employeemanagement/employeeservice.asmx"
        mstrEmpId = objService.GetCurentEmployee()

        dsOrders = objService.GetOrders(mstrEmpId)

        ' Only the first table is shown, and this throws if the DataSet contains no tables.
        gridOrders.DataSource = dsOrders.Tables(0)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        GetandBind()

    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        Check()

    End Sub

    Private Sub Check()

        Dim objService As New EmployeeServices.EmployeeService
        objService.Url = "http://localhost/employeemanagement/employeeservice.asmx"
        Dim strEmpId As String = objService.GetCurentEmployee

        ' For example, if "7" was stored and the service now returns "9", the grid reloads; if the
        ' ids are equal, no orders request is made.
        If mstrEmpId <> strEmpId Then
            GetandBind()
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
