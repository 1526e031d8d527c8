Option Strict Off
Option Explicit On


Partial Public Class EmployeeService
    Inherits System.Web.Services.WebService
#Region " Component Designer Generated Code "
    
	Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call
        
    End Sub

	'Required by the Component Designer
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(disposing)

	End Sub
#End Region
    
End Class
