Public Class frmEmployeeOrders
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The opener must set Tag to the employee id before showing this form; Tag.ToString fails when
    ''' Tag is Nothing.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Dim ds As New DataSet
        Dim WS As frmStatus
        Dim Settings As New System.Configuration.AppSettingsReader()
        Dim strServer As String

        ' Create new status form
        WS = New frmStatus

        ' Read web service setting
        strServer = Settings.GetValue("Server", GetType(String))

        ' Create web service
        WS.Show("Connecting to Web Service")
        Try
            Dim EmpSer As New EmployeeServices1.Employee
            ' Replaces the proxy's default localhost address with the configured server.
            EmpSer.Url = "http://" & strServer & "/employeedataservice/getemployeedata.asmx"

            ' Call web service method
            ' Get the orders for the selected Employee id
            ds = EmpSer.GetOrders(Me.Tag.ToString)

            ' Connect the resulting dataset to the grid
            grdOrders.DataSource = ds.Tables(0)

        Finally
            ' Close status form, also when the call fails
            WS.Close()
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub
End Class
