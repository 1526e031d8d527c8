' Stand-in for SQL Server, which can't be had here: it listens on 127.0.0.1:1433, speaks the TDS
' protocol as System.Data.SqlClient uses it, and hands the SQL to SQLite.
' Usage: SqlServer.exe name=script.sql [name=script.sql ...]
' Each database is an in-memory SQLite database made at start from its script.
Module Program

    Public ReadOnly Databases As New Dictionary(Of String, SqliteConnection)(StringComparer.OrdinalIgnoreCase)

    Sub Main(ByVal args() As String)
        For Each arg As String In args
            Dim parts() As String = arg.Split("="c)
            Dim db As New SqliteConnection("Data Source=:memory:")
            db.Open()
            Using create As New SqliteCommand(File.ReadAllText(parts(1)), db)
                create.ExecuteNonQuery()
            End Using
            Databases(parts(0)) = db
        Next

        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433")
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient())
            Dim worker As New System.Threading.Thread(AddressOf session.Run)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

End Module
