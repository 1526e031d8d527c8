' Stand-in for SQL Server: one client connection, answered in the TDS protocol (version 7.4) as
' System.Data.SqlClient speaks it: pre-login without encryption, login, SQL batches and RPC calls
' (sp_executesql, or a stored procedure kept as SQL in the Procedures table of its database).
Public Class TdsSession

    Private Const PacketSize As Integer = 4096
    Private Const IntN As Byte = &H26, BitN As Byte = &H68, FltN As Byte = &H6D, DateTimeN As Byte = &H6F, NVarChar As Byte = &HE7
    Private Const Done As Byte = &HFD, DoneProc As Byte = &HFE, DoneInProc As Byte = &HFF

    Private ReadOnly m_Client As System.Net.Sockets.TcpClient
    Private ReadOnly m_Stream As Stream
    Private m_Database As String = ""

    Public Sub New(ByVal client As System.Net.Sockets.TcpClient)
        m_Client = client
        m_Stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Dim type As Byte
            Dim message() As Byte = ReadMessage(type)
            Do While message IsNot Nothing
                ' Only these four message types get an answer. Any other, such as an attention
                ' (type 6) sent to cancel a query, is read and ignored in this stub, whereas SQL
                ' Server acknowledges an attention with a done token.
                Select Case type
                    Case &H12 : Send(PreLoginResponse())
                    Case &H10 : Send(Login(message))
                    Case &H1 : Send(Batch(message))
                    Case &H3 : Send(Rpc(message))
                End Select
                message = ReadMessage(type)
            Loop
        Catch ex As IOException
        Finally
            m_Client.Close()
        End Try
    End Sub

    ' Reads the packets of one message; Nothing once the client has closed the connection.
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(header) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function ReadFully(ByVal buffer() As Byte) As Boolean
        Dim read As Integer = 0
        Do While read < buffer.Length
            Dim n As Integer = m_Stream.Read(buffer, read, buffer.Length - read)
            If n = 0 Then Return False
            read += n
        Loop
        Return True
    End Function

    ' Sends a reply as tabular-result packets of at most PacketSize bytes.
    Private Sub Send(ByVal reply As BinaryWriter)
        Dim data() As Byte = CType(reply.BaseStream, MemoryStream).ToArray()
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim length As Integer = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last As Boolean = (offset + length = data.Length)
            Dim header() As Byte = {4, CByte(If(last, 1, 0)), CByte((length + 8) \ 256), CByte((length + 8) Mod 256), 0, 0, CByte(packetId Mod 256), 0}
            m_Stream.Write(header, 0, 8)
            m_Stream.Write(data, offset, length)
            offset += length
            packetId += 1
        Loop Until offset = data.Length
    End Sub

    Private Shared Function NewReply() As BinaryWriter
        Return New BinaryWriter(New MemoryStream)
    End Function

    ' Options version, encryption (not supported), instance (matched) and MARS (off), then their data.
    Private Shared Function PreLoginResponse() As BinaryWriter
        Dim reply As BinaryWriter = NewReply()
        reply.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 15, 0, 0, 0, 0, 0, 2, 0, 0})
        Return reply
    End Function

    ' Accepts any login (this is no sign-in service) and keeps the database that it names.
    Private Function Login(ByVal message() As Byte) As BinaryWriter
        m_Database = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2)
        Dim program As String = "SQL Server stand-in"
        Dim reply As BinaryWriter = NewReply()
        ' The server's collation, which the client sends with its string parameters; then the login's ack.
        reply.Write(New Byte() {&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        reply.Write(CByte(&HAD))
        reply.Write(CUShort(10 + program.Length * 2))
        reply.Write(New Byte() {1, &H74, 0, 0, 4})
        WriteBVarChar(reply, program)
        reply.Write(New Byte() {15, 0, 0, 0})
        WriteDone(reply, Done, 0, 0)
        Return reply
    End Function

    Private Function Batch(ByVal message() As Byte) As BinaryWriter
        Dim start As Integer = BitConverter.ToInt32(message, 0)
        Return Execute(Encoding.Unicode.GetString(message, start, message.Length - start), Nothing, New List(Of SqliteParameter))
    End Function

    ' sp_executesql runs its first parameter with the parameters after the declarations;
    ' any other name is a stored procedure.
    Private Function Rpc(ByVal message() As Byte) As BinaryWriter
        Try
            Dim reader As New BinaryReader(New MemoryStream(message))
            reader.ReadBytes(reader.ReadInt32() - 4)
            Dim nameLength As Integer = reader.ReadUInt16()
            Dim name As String = "sp_executesql"
            If nameLength = &HFFFF Then
                reader.ReadUInt16()
            Else
                name = Encoding.Unicode.GetString(reader.ReadBytes(nameLength * 2))
            End If
            reader.ReadUInt16()
            Dim parameters As New List(Of SqliteParameter)
            Do While reader.BaseStream.Position < message.Length
                Dim parameter As New SqliteParameter(ReadBVarChar(reader), Nothing)
                ' The parameter's status byte is skipped, so an output parameter's value is never
                ' sent back. SQL Server, by contrast, returns it in a return-value token.
                reader.ReadByte()
                parameter.Value = ReadValue(reader)
                parameters.Add(parameter)
            Loop
            If String.Compare(name, "sp_executesql", True) <> 0 Then Return Execute(Nothing, name, parameters)
            Dim sql As String = CStr(parameters(0).Value)
            parameters.RemoveRange(0, Math.Min(2, parameters.Count))
            Return Execute(sql, "sp_executesql", parameters)
        Catch ex As Exception
            Return ErrorReply(ex, True)
        End Try
    End Function

    ' Runs the SQL (or the stored procedure's SQL) and answers with each result's columns, rows
    ' and done token; a procedure call ends with its return status.
    Private Function Execute(ByVal sql As String, ByVal procedure As String, ByVal parameters As List(Of SqliteParameter)) As BinaryWriter
        Dim reply As BinaryWriter = NewReply()
        Dim db As SqliteConnection = Nothing
        Try
            If Not Databases.TryGetValue(m_Database, db) Then Throw New Exception("Cannot open database """ & m_Database & """ requested by the login.")
            SyncLock db
                If sql Is Nothing Then sql = ProcedureText(db, procedure)
                Using command As New SqliteCommand(sql, db)
                    command.Parameters.AddRange(parameters.ToArray())
                    Using reader As SqliteDataReader = command.ExecuteReader()
                        Do
                            Dim count As Long = reader.RecordsAffected
                            If reader.FieldCount > 0 Then count = WriteRows(reply, reader)
                            WriteDone(reply, If(procedure Is Nothing, Done, DoneInProc), &H11, count)
                        Loop While reader.NextResult()
                    End Using
                End Using
            End SyncLock
            If procedure Is Nothing Then
                WriteDone(reply, Done, 0, 0)
            Else
                reply.Write(CByte(&H79))
                ' The return status is always 0 in this stub, where SQL Server sends the value the
                ' procedure returns.
                reply.Write(0)
                WriteDone(reply, DoneProc, 0, 0)
            End If
            Return reply
        Catch ex As Exception
            Return ErrorReply(ex, procedure IsNot Nothing)
        End Try
    End Function

    Private Shared Function ProcedureText(ByVal db As SqliteConnection, ByVal procedure As String) As String
        Dim name As String = procedure.Replace("[", "").Replace("]", "")
        Using lookup As New SqliteCommand("SELECT Definition FROM Procedures WHERE Name = @name", db)
            lookup.Parameters.Add(New SqliteParameter("@name", name.Substring(name.LastIndexOf("."c) + 1)))
            Dim text As Object = lookup.ExecuteScalar()
            If text Is Nothing Then Throw New Exception("Could not find stored procedure '" & procedure & "'.")
            Return CStr(text)
        End Using
    End Function

    ' The columns' metadata, typed from their declared types, then a row token for each row.
    Private Shared Function WriteRows(ByVal reply As BinaryWriter, ByVal reader As SqliteDataReader) As Long
        Dim types(reader.FieldCount - 1) As Byte
        reply.Write(CByte(&H81))
        reply.Write(CUShort(reader.FieldCount))
        For i As Integer = 0 To reader.FieldCount - 1
            types(i) = ColumnType(reader.GetDataTypeName(i))
            reply.Write(0)
            reply.Write(CUShort(1))
            reply.Write(types(i))
            If types(i) = NVarChar Then
                ' Every text column is described as 8000 bytes of nvarchar with one fixed
                ' collation, whatever its declared length. SQL Server describes each column with
                ' its own length and collation.
                reply.Write(CUShort(8000))
                reply.Write(New Byte() {9, 4, &HD0, 0, &H34})
            Else
                reply.Write(Size(types(i)))
            End If
            WriteBVarChar(reply, reader.GetName(i))
        Next
        Dim count As Long = 0
        Do While reader.Read()
            reply.Write(CByte(&HD1))
            For i As Integer = 0 To reader.FieldCount - 1
                WriteValue(reply, types(i), reader.GetValue(i))
            Next
            count += 1
        Loop
        Return count
    End Function

    Private Shared Function ColumnType(ByVal declared As String) As Byte
        declared = declared.ToLowerInvariant()
        If declared.StartsWith("int") Then Return IntN
        If declared = "bit" Then Return BitN
        If declared = "float" OrElse declared = "real" Then Return FltN
        If declared.StartsWith("datetime") Then Return DateTimeN
        Return NVarChar
    End Function

    Private Shared Function Size(ByVal type As Byte) As Byte
        Select Case type
            Case IntN : Return 4
            Case BitN : Return 1
            Case Else : Return 8
        End Select
    End Function

    Private Shared Sub WriteValue(ByVal reply As BinaryWriter, ByVal type As Byte, ByVal value As Object)
        If type = NVarChar Then
            If IsDBNull(value) Then
                reply.Write(CUShort(&HFFFF))
            Else
                Dim text() As Byte = Encoding.Unicode.GetBytes(CStr(value))
                reply.Write(CUShort(text.Length))
                reply.Write(text)
            End If
        ElseIf IsDBNull(value) Then
            reply.Write(CByte(0))
        Else
            reply.Write(Size(type))
            Select Case type
                Case IntN : reply.Write(Convert.ToInt32(value))
                Case BitN : reply.Write(Convert.ToBoolean(value))
                Case FltN : reply.Write(Convert.ToDouble(value))
                Case DateTimeN
                    Dim d As DateTime = Convert.ToDateTime(value)
                    reply.Write((d.Date - #1/1/1900#).Days)
                    reply.Write(CInt(d.TimeOfDay.Ticks * 3 \ 100000))
            End Select
        End If
    End Sub

    ' A parameter's value: nvarchar, float or datetime, as the callers send them. A datetime is
    ' bound as the text that the databases keep their dates in.
    Private Shared Function ReadValue(ByVal reader As BinaryReader) As Object
        Dim type As Byte = reader.ReadByte()
        If type = NVarChar Then
            reader.ReadBytes(7)
            Dim length As Integer = reader.ReadUInt16()
            If length = &HFFFF Then Return DBNull.Value
            Return Encoding.Unicode.GetString(reader.ReadBytes(length))
        End If
        reader.ReadByte()
        Dim length8 As Byte = reader.ReadByte()
        If length8 = 0 Then Return DBNull.Value
        Select Case type
            Case FltN : Return If(length8 = 8, reader.ReadDouble(), CDbl(reader.ReadSingle()))
            Case DateTimeN
                Dim days As Integer = reader.ReadInt32()
                Dim ticks As Long = reader.ReadInt32()
                Return #1/1/1900#.AddDays(days).AddTicks(ticks * 100000 \ 3).ToString("yyyy-MM-dd HH:mm:ss")
        End Select
        Throw New NotSupportedException("The stand-in takes no parameters of TDS type " & type & ".")
    End Function

    Private Shared Function ReadBVarChar(ByVal reader As BinaryReader) As String
        Return Encoding.Unicode.GetString(reader.ReadBytes(reader.ReadByte() * 2))
    End Function

    Private Shared Sub WriteBVarChar(ByVal reply As BinaryWriter, ByVal text As String)
        reply.Write(CByte(text.Length))
        reply.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Private Shared Sub WriteDone(ByVal reply As BinaryWriter, ByVal token As Byte, ByVal status As UShort, ByVal count As Long)
        reply.Write(token)
        reply.Write(status)
        reply.Write(CUShort(&HC1))
        reply.Write(count)
    End Sub

    ' An error token, raised by the caller as a SqlException, and the done token that ends the reply.
    Private Shared Function ErrorReply(ByVal ex As Exception, ByVal procedureCall As Boolean) As BinaryWriter
        Dim reply As BinaryWriter = NewReply()
        Dim message() As Byte = Encoding.Unicode.GetBytes(ex.Message)
        reply.Write(CByte(&HAA))
        reply.Write(CUShort(14 + message.Length))
        reply.Write(50000)
        reply.Write(New Byte() {1, 16})
        reply.Write(CUShort(ex.Message.Length))
        reply.Write(message)
        reply.Write(New Byte() {0, 0})
        reply.Write(1)
        WriteDone(reply, If(procedureCall, DoneProc, Done), 2, 0)
        Return reply
    End Function

End Class
