Imports System.Reflection
Imports System.Configuration

''' <summary>
''' Shows a status window, downloads EmployeeGrid.exe from the server named in the Server setting,
''' and checks its hash before loading it from memory. It then creates EmployeeGrid.Form1 as a Form,
''' closes the status window and keeps the form alive with its own message loop.
''' </summary>
Module Module1

	<STAThread()> _
	Sub Main()
		Try
			Dim statWin As New StatusWindow()
			Dim reader As New System.Configuration.AppSettingsReader()
			statWin.Show()
			' Lets the status window paint before the download blocks this thread.
			Application.DoEvents()
			Dim server As String = CType(reader.GetValue("Server", GetType(String)), String)

			Dim loc As String = "HTTP://" + server + "/EmployeeDataService/EmployeeGrid.exe"
			' The download runs only if its SHA-256 is the EmployeeGridSha256 setting, the hash of the
			' EmployeeGrid.exe that was built and deployed with this program.
			Dim download As Byte() = New System.Net.WebClient().DownloadData(loc)
			' The hash becomes hex with the dashes removed, so "AB-01" becomes "AB01".
			Dim sha256 As String = BitConverter.ToString(System.Security.Cryptography.SHA256.Create().ComputeHash(download)).Replace("-", "")
			If Not sha256.Equals(CType(reader.GetValue("EmployeeGridSha256", GetType(String)), String), StringComparison.OrdinalIgnoreCase) Then
				Throw New System.Security.SecurityException(loc + " is not the EmployeeGrid.exe that the EmployeeGridSha256 setting names.")
			End If
			Dim newAssembly As System.Reflection.Assembly = Assembly.Load(download)
			' If this type is missing, GetType returns Nothing and CreateInstance throws, which
			' the Catch reports.
			Dim BaseForm As Type = newAssembly.GetType("EmployeeGrid.Form1")
			Dim myForm As Object = Activator.CreateInstance(BaseForm)
			Dim baseFormDerived As Form = CType(myForm, Form)
			statWin.Close()
			baseFormDerived.Show()
			' There is no Application.Run, so this loop pumps messages until the form is closed,
			' and the Sleep keeps it from spinning the CPU.
			While (baseFormDerived.Created)
				Application.DoEvents()
				System.Threading.Thread.Sleep(50)
			End While
		Catch ex As Exception
			' Every failure, including a hash mismatch, ends here with the full exception text.
			MsgBox(ex.ToString)
		End Try
	End Sub

End Module
