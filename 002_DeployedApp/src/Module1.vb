Imports System.Reflection
Imports System.Configuration

Module Module1

	<STAThread()> _
	Sub Main()
		Try
			Dim statWin As New StatusWindow()
			Dim reader As New System.Configuration.AppSettingsReader()
			statWin.Show()
			Application.DoEvents()
			Dim server As String = CType(reader.GetValue("Server", GetType(String)), String)

			Dim loc As String = "HTTP://" + server + "/EmployeeDataService/EmployeeGrid.exe"
			Dim newAssembly As System.Reflection.Assembly = Assembly.Load(New System.Net.WebClient().DownloadData(loc))
			Dim BaseForm As Type = newAssembly.GetType("EmployeeGrid.Form1")
			Dim myForm As Object = Activator.CreateInstance(BaseForm)
			Dim baseFormDerived As Form = CType(myForm, Form)
			statWin.Close()
			baseFormDerived.Show()
			While (baseFormDerived.Created)
				Application.DoEvents()
				System.Threading.Thread.Sleep(50)
			End While
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Module
