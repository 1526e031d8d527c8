Public Class FileContentsForm

    Public Sub New(ByVal pathToFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim sr As IO.StreamReader
        Dim s As String

        ' If the path is missing or unreadable this throws before the form appears.
        sr = New IO.StreamReader(IO.File.OpenRead(pathToFile))
        s = sr.ReadToEnd
        sr.Close()
        Me.Text = Me.Text & " " & pathToFile
        Me.lblFileContents.Text = s

    End Sub

End Class
