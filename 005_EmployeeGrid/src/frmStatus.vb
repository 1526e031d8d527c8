Option Explicit On 

Public Class frmStatus
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overloads Sub Show(ByVal Message As String)

        ' Set form's Text Display
        Label1.Text = Message

        ' Display form
        Me.Show()

        ' Repaints the label now, because the caller then blocks the UI thread on a web call.
        Application.DoEvents()

    End Sub

End Class
