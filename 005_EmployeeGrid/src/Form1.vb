Option Explicit On
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set once in OnLoad; every web call builds its service address from it.
    ''' </summary>
    Dim mstrServer As String

    Private Sub btnLoadEmpl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadEmpl.Click
        ' Load Employee Data Grid
        Dim ds As New DataSet
        Dim WS As frmStatus

        ' Create new status form
        WS = New frmStatus

        ' Create web service
        WS.Show("Connecting to Web Service")
        Try
            Dim EmpSer As New EmployeeServices1.Employee
            EmpSer.Url = "http://" & mstrServer & "/employeedataservice/getemployeedata.asmx"

            ' Call Web Service
            ds = EmpSer.GetEmployees()

            ' Connect the dataset to grid
            Me.EmployeeGrid.DataSource = ds.Tables(0)

        Finally
            ' Close Status form, also when the call fails
            WS.Close()
        End Try


    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Dim Settings As New System.Configuration.AppSettingsReader()

        ' Read needed application settings
        mstrServer = Settings.GetValue("Server", GetType(String))

        ' Under Mono a DataGrid with no data source throws when it loses the focus, so the focus
        ' starts on Get Employees rather than on the empty grid.
        Me.ActiveControl = Me.btnLoadEmpl

    End Sub

    Private Sub btnOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrders.Click

        Dim frmOrders As frmEmployeeOrders

        ' If a row is selected open frmEmployeeOrders and show orders
        If EmployeeGrid.CurrentRowIndex > -1 Then

            ' Column 0 of the selected row is taken as the employee id and reaches GetOrders
            ' through Tag.
            frmOrders = New frmEmployeeOrders
            ' Pass employee id to child form
            frmOrders.Tag = EmployeeGrid.Item(EmployeeGrid.CurrentRowIndex, 0)

            ' Modal, so this handler waits until the orders window closes.
            frmOrders.ShowDialog()
            frmOrders.Dispose()

        End If

    End Sub

    Private Sub EmployeeGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeGrid.DoubleClick

        Dim frmOrders As frmEmployeeOrders

        ' If a row is selected open frmEmployeeOrders and show orders
        If EmployeeGrid.CurrentRowIndex > -1 Then

            frmOrders = New frmEmployeeOrders
            ' Pass employee id to child form
            frmOrders.Tag = EmployeeGrid.Item(EmployeeGrid.CurrentRowIndex, 0)

            frmOrders.ShowDialog()
            frmOrders.Dispose()

        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts employees and all orders in one DataSet, linked by EmployeeID.
    ''' </summary>
    Private Sub btnEmpOrds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpOrds.Click

        ' Load Employee Data Grid
        Dim ds As New DataSet
        Dim dsOrders As DataSet
        Dim dtOrders As DataTable
        Dim WS As frmStatus

        ' Create new status form
        WS = New frmStatus
        dsOrders = New DataSet
        dtOrders = New DataTable

        ' Create web service
        WS.Show("Connecting to Web Service")
        Try
            Dim EmpSer As New EmployeeServices1.Employee
            EmpSer.Url = "http://" & mstrServer & "/employeedataservice/getemployeedata.asmx"

            ' Call Web Service
            ds = EmpSer.GetEmployees()

            ' get all orders
            ' GetOrders takes a string, so -1 is sent as "-1".
            dsOrders = EmpSer.GetOrders(-1)

            ' we'll just retrieve the orders table
            dtOrders = dsOrders.Tables(0)

            ' remove the orders from the dataset returned by Web service
            ' The orders table must be cleared from its first DataSet before ds.Tables.Add, because a
            ' DataTable belongs to only one DataSet at a time.
            dsOrders.Tables.Clear()

            ' Copy table to dataset
            ds.Tables.Add(dtOrders)

            ' Create relation that groups orders by employee
            ' It also creates constraints: EmployeeID must be unique in the employee table and every
            ' order's EmployeeID must exist there, or Relations.Add throws.
            ds.Relations.Add("Employee_OrderDetails", ds.Tables(0).Columns("EmployeeID"), ds.Tables(1).Columns("EmployeeID"))

            ' Connect the dataset to grid
            Me.EmployeeGrid.DataSource = ds.Tables(0)

        Finally
            ' Close Status form, also when a call or the relation fails
            WS.Close()
        End Try

    End Sub

End Class
