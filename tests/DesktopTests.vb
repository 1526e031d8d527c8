' The desktop programs' forms on the test's thread (under Xvfb), against the running servers.
Public Class DesktopTests

    <Fact> Public Sub RunFromWebShowsTheIssuesAndExits()
        Dim form As New RunFromWeb.Form1
        form.Show()
        ' The assertions right after Show expect the form to have filled its grid, its status bar
        ' text and its chart's column while loading.
        Assert.Equal(4, Column(Find(Of DataGrid)(form, "DataGrid1"), "IssueID").Length)
        Assert.Equal("4 issues", Find(Of StatusBar)(form, "StatusBar1").Text)
        Assert.Equal("StafferID", Find(Of ClassLibrary1.CustomChart)(form, "CustomChart1").DataMember)
        ' The first item of the first menu is expected to close and dispose of the form.
        form.Menu.MenuItems(0).MenuItems(0).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    ' Clicks Read Boot.ini, opens file in its dialog (Cancel for Nothing) and returns the text of
    ' the message box shown after it, or Nothing when none is.
    Private Shared Function ReadBootIni(ByVal file As String) As String
        Dim form As New RunFromWeb.Form1
        Dim message As String = Nothing
        ' Both timers are set up before the click because the dialog and the message box are
        ' modal. Their ticks run inside those modal loops, which return only after the handlers
        ' close them.
        Using box As Timer = WhenMessageShown(Sub(text) message = text),
              dialog As Timer = WhenShown("DialogForm", Sub(f)
                                                            Dim all As IEnumerable(Of Control) = Descendants(f)
                                                            ' The editable combo box receives the path; on
                                                            ' Cancel it gets an empty text.
                                                            all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = If(file, "")
                                                            ' Replace drops the mnemonic ampersand from captions
                                                            ' such as "&Open".
                                                            all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = If(file Is Nothing, "Cancel", "Open")).PerformClick()
                                                        End Sub)
            Dim toolbar As ToolBar = Find(Of ToolBar)(form, "ToolBar1")
            Raise(toolbar, "OnButtonClick", New ToolBarButtonClickEventArgs(toolbar.Buttons(0)))
        End Using
        form.Dispose()
        Return message
    End Function

    Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth-first: each child's own descendants come before the child, and controls at every
        ' level are returned.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) Descendants(c).Concat(New Control() {c}))
    End Function

    <Fact> Public Sub ReadBootIniShowsTheChosenFile()
        Dim file As String = IO.Path.GetTempFileName()
        ' The text uses a bare line feed, and the message box text must match it exactly, so the
        ' file must be shown without changes to its line ends.
        IO.File.WriteAllText(file, "[boot loader]" & vbLf & "timeout=30")
        Assert.Equal("[boot loader]" & vbLf & "timeout=30", ReadBootIni(file))
    End Sub

    <Fact> Public Sub ReadBootIniReadsNothingOnCancel()
        Assert.Null(ReadBootIni(Nothing))
    End Sub

    <Fact> Public Sub DeployedAppRunsEmployeeGridFromTheServerUntilItCloses()
        ' This must run before the program starts, so that the form's Server setting is read from
        ' the tests' configuration.
        ReadTestsConfig()
        Dim grid As Form = Nothing
        Using timer As Timer = WhenShown("Form1", Sub(f)
                                                      grid = f
                                                      Find(Of Button)(f, "cmdClose").PerformClick()
                                                  End Sub)
            ' Invoking the entry point runs the program's Main on this thread. It returns only
            ' after the program ends, which the timer brings about by clicking cmdClose on the
            ' grid form.
            GetType(DeployedApp.StatusWindow).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.Equal("EmployeeGrid.Form1", grid.GetType().FullName)
        ' Loaded from the bytes the server sent, not from the file beside this test.
        Assert.Equal("", grid.GetType().Assembly.Location)
        Assert.True(grid.IsDisposed)
    End Sub

    <Fact> Public Sub DeployedAppRunsNoOtherProgramThanTheEmployeeGridItWasBuiltWith()
        ReadTestsConfig()
        ' The path climbs four folders from the test output to the EmployeeGrid.exe that the
        ' server hands out.
        Dim served As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "004_EmployeeDataService", "src", "EmployeeGrid.exe")
        Dim built() As Byte = IO.File.ReadAllBytes(served)
        Dim message As String = Nothing
        ' The served program is replaced by OrderGrid's assembly. The Finally puts the original
        ' bytes back even if the run fails, so later tests get the real program.
        IO.File.Copy(GetType(OrderGrid.Form1).Assembly.Location, served, True)
        Try
            Using box As Timer = WhenMessageShown(Sub(text) message = text)
                GetType(DeployedApp.StatusWindow).Assembly.EntryPoint.Invoke(Nothing, Nothing)
            End Using
        Finally
            IO.File.WriteAllBytes(served, built)
        End Try
        ' Running a program other than the one it was built with is expected to end in a message
        ' box naming a SecurityException.
        Assert.Contains("System.Security.SecurityException", message)
    End Sub

    ' OrderGrid's window, opened while page shows WebForm1's first employee.
    Private Shared Function ShowOrderGrid(ByVal page As WebForm1Session) As OrderGrid.Form1
        page.Browse()
        Dim form As New OrderGrid.Form1
        form.Show()
        Return form
    End Function

    <Fact> Public Sub OrderGridShowsWebForm1sEmployeeAndRefreshes()
        Dim page As New WebForm1Session
        Dim form As OrderGrid.Form1 = ShowOrderGrid(page)
        Dim grid As DataGrid = Find(Of DataGrid)(form, "gridOrders")
        Assert.Equal(New String() {"101", "101", "103"}, Column(grid, "OrderID"))
        ' Posting cmdNext moves the page to the next employee, whose only order is 102; the grid
        ' is expected to change only after Refresh is clicked.
        page.Browse("cmdNext=Next")
        Find(Of Button)(form, "cmd_Refresh").PerformClick()
        Assert.Equal(New String() {"102"}, Column(grid, "OrderID"))
        form.Close()
    End Sub

    <Fact> Public Sub OrderGridReloadsOnActivationOnlyWhenTheEmployeeChanged()
        Dim page As New WebForm1Session
        Dim form As OrderGrid.Form1 = ShowOrderGrid(page)
        Dim grid As DataGrid = Find(Of DataGrid)(form, "gridOrders")
        Dim shown As Object = grid.DataSource
        Raise(form, "OnActivated", EventArgs.Empty)
        ' Activating again while the employee is unchanged must keep the same DataSource object
        ' rather than reload it.
        Assert.Same(shown, grid.DataSource)
        page.Browse("cmdNext=Next")
        Raise(form, "OnActivated", EventArgs.Empty)
        Assert.Equal(New String() {"102"}, Column(grid, "OrderID"))
        form.Close()
    End Sub

    Private Shared Function ShowEmployeeGrid() As EmployeeGrid.Form1
        ReadTestsConfig()
        Dim form As New EmployeeGrid.Form1
        form.Show()
        Return form
    End Function

    <Fact> Public Sub EmployeeGridGetsTheEmployeesAndCloses()
        Dim form As EmployeeGrid.Form1 = ShowEmployeeGrid()
        Find(Of Button)(form, "btnLoadEmpl").PerformClick()
        Assert.Equal(New String() {"Hallett", "Okonjo", "Varga"}, Column(Find(Of DataGrid)(form, "EmployeeGrid"), "LastName"))
        Find(Of Button)(form, "cmdClose").PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    ' Shows form's orders window by open, and returns the orders it shows; its Close closes it.
    Private Shared Function OrdersShownBy(ByVal open As Action) As String()
        Dim orders() As String = Nothing
        Using timer As Timer = WhenShown("frmEmployeeOrders", Sub(f)
                                                                  orders = Column(Find(Of DataGrid)(f, "grdOrders"), "OrderID")
                                                                  Find(Of Button)(f, "cmdClose").PerformClick()
                                                              End Sub)
            open()
        End Using
        Return orders
    End Function

    <Fact> Public Sub EmployeeGridOpensTheSelectedEmployeesOrders()
        Dim form As EmployeeGrid.Form1 = ShowEmployeeGrid()
        Dim grid As DataGrid = Find(Of DataGrid)(form, "EmployeeGrid")
        Dim button As Button = Find(Of Button)(form, "btnOrders")
        ' Before the employees are loaded, no orders window is expected to open, so the timer's
        ' action never runs and the result stays Nothing.
        Assert.Null(OrdersShownBy(AddressOf button.PerformClick))
        Find(Of Button)(form, "btnLoadEmpl").PerformClick()
        ' Row 1 is the second employee, whose single order is 102. Both the button and a
        ' double-click on the grid must open that employee's orders.
        grid.CurrentRowIndex = 1
        Assert.Equal(New String() {"102"}, OrdersShownBy(AddressOf button.PerformClick))
        Assert.Equal(New String() {"102"}, OrdersShownBy(Sub() Raise(grid, "OnDoubleClick", EventArgs.Empty)))
        form.Close()
    End Sub

    <Fact> Public Sub EmployeeGridRelatesTheEmployeesToTheirOrders()
        Dim form As EmployeeGrid.Form1 = ShowEmployeeGrid()
        Find(Of Button)(form, "btnEmpOrds").PerformClick()
        Dim employees As DataTable = CType(Find(Of DataGrid)(form, "EmployeeGrid").DataSource, DataTable)
        ' The Employee_OrderDetails relation must give the three employees 3, 1 and 0 child rows,
        ' in the table's row order.
        Assert.Equal(New Integer() {3, 1, 0}, employees.Rows.Cast(Of DataRow)().Select(Function(r) r.GetChildRows("Employee_OrderDetails").Length).ToArray())
        form.Close()
    End Sub

End Class
