' The forms run on the test's thread; one at a time, as a user works.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module UI

    ' Runs action on the first form whose type is named typeName that opens after this call, once
    ' the code under test has shown it: a timer ticks in the message loop of the dialog or program that shows it.
    ' The caller disposes of the timer it returns.
    Function WhenShown(ByVal typeName As String, ByVal action As Action(Of Form)) As Timer
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.GetType().Name = typeName AndAlso f.Visible AndAlso Not before.Contains(f) Then
                        timer.Stop()
                        action(f)
                        Return
                    End If
                Next
            End Sub
        timer.Start()
        Return timer
    End Function

    ' Mono's System.Web, once a SOAP call has loaded it in this process, has ConfigurationManager read
    ' web configuration, which from the tests' AppDomain (no entry assembly, unlike a program) does
    ' not reach Tests.dll.config. Forms that read the Server setting, and the in-process Employee service that
    ' reads its connection string, get the client system back.
    Sub ReadTestsConfig()
        Dim client As Object = Activator.CreateInstance(GetType(Configuration.ConfigurationManager).Assembly.GetType("System.Configuration.ClientConfigurationSystem"), True)
        GetType(Configuration.ConfigurationManager).GetMethod("ChangeConfigurationSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {client})
    End Sub

    ' Like WhenShown for the next message box: hands its text to shown, then closes it.
    Function WhenMessageShown(ByVal shown As Action(Of String)) As Timer
        Return WhenShown("MessageBoxForm", Sub(f)
                                               shown(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                               f.Close()
                                           End Sub)
    End Function

    Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ' Calls a control's protected On... method, as its window does when the user acts.
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    Function Column(ByVal table As DataTable, ByVal name As String) As String()
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(name))).ToArray()
    End Function

    Function Column(ByVal grid As DataGrid, ByVal name As String) As String()
        Return Column(CType(grid.DataSource, DataTable), name)
    End Function

End Module
