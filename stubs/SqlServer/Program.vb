' SQL Server stand-in, part 1 of 2: SQL Server can't be had here and no served package speaks its
' protocol, so this small server listens on 127.0.0.1 at the port given first on its command line
' and speaks the part of TDS that Mono's SqlClient uses: PRELOGIN (no encryption), LOGIN7 (any
' login is accepted), SQL batches, RPC calls of sp_executesql with typed parameters, result sets and
' ERROR tokens. Database.vb hands the statements to SQLite, which does the storing and querying.
' Usage: mono SqlServer.exe PORT SCRIPT.sql [SCRIPT.sql ...]  (the scripts run first, in order, into
' a fresh in-memory database).
Module Program
    Private database As Database
    Private ReadOnly gate As New Object

    Sub Main(ByVal args() As String)
        database = New Database
        For Each script In args.Skip(1)
            database.RunScript(IO.File.ReadAllText(script))
        Next
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    ''' <summary>
    ''' Answers each message of one connection until the client closes it.
    ''' </summary>
    Private Sub Serve(ByVal client As Net.Sockets.TcpClient)
        Using client
            Dim stream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim payload = ReadMessage(stream, type)
                    If payload Is Nothing Then Exit Do
                    Dim reply As New Tokens
                    Try
                        ' Only PRELOGIN, LOGIN7, SQL batch, RPC and attention messages get tokens
                        ' here. Any other message type, such as a transaction manager request, is
                        ' answered with an empty packet, whereas SQL Server acts on it.
                        Select Case type
                            Case &H12 : reply.PreLogin()
                            Case &H10 : reply.LoginAck()
                            Case &H1 : Batch(reply, payload)
                            Case &H3 : Rpc(reply, payload)
                            Case &H6 : reply.Done(&HFD, &H20, 0, 0)
                        End Select
                    Catch ex As Exception When Not TypeOf ex Is IO.IOException
                        reply = New Tokens
                        reply.ErrorMessage(ex.Message)
                        reply.Done(&HFD, 2, 0, 0)
                    End Try
                    reply.Send(stream)
                Loop
            Catch ex As IO.IOException
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The payload of one message, joined from its packets; Nothing once the client has gone.
    ''' </summary>
    Private Function ReadMessage(ByVal stream As IO.Stream, ByRef type As Byte) As Byte()
        Dim payload As New IO.MemoryStream
        Do
            Dim header = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim body = ReadExactly(stream, (CInt(header(2)) << 8 Or header(3)) - 8)
            If body Is Nothing Then Return Nothing
            payload.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return payload.ToArray
        Loop
    End Function

    Private Function ReadExactly(ByVal stream As IO.Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim read = stream.Read(buffer, done, count - done)
            If read = 0 Then Return Nothing
            done += read
        End While
        Return buffer
    End Function

    ''' <summary>
    ''' A SQL batch: its headers, then the text in UTF-16.
    ''' </summary>
    Private Sub Batch(ByVal reply As Tokens, ByVal payload() As Byte)
        Dim headers = BitConverter.ToInt32(payload, 0)
        Dim statements = Database.SplitStatements(Encoding.Unicode.GetString(payload, headers, payload.Length - headers))
        For i = 0 To statements.Count - 1
            ' A failing statement stops the batch here, while SQL Server goes on to the next
            ' statement after many statement-level errors of class 16.
            If Not Run(reply, statements(i), New Dictionary(Of String, Object), &HFD, i < statements.Count - 1) Then Exit For
        Next
        If statements.Count = 0 Then reply.Done(&HFD, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' An RPC call of sp_executesql: the statement, the parameters' declaration, then their values.
    ''' </summary>
    Private Sub Rpc(ByVal reply As Tokens, ByVal payload() As Byte)
        Dim position = BitConverter.ToInt32(payload, 0)
        Dim nameLength = BitConverter.ToUInt16(payload, position)
        position += If(nameLength = &HFFFF, 4, 2 + nameLength * 2) + 2
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While position < payload.Length
            Dim name = Encoding.Unicode.GetString(payload, position + 1, payload(position) * 2)
            position += 2 + payload(position) * 2
            values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(payload, position)))
        End While
        Dim parameters = values.Skip(2).ToDictionary(Function(pair) pair.Key, Function(pair) pair.Value)
        If Run(reply, values(0).Value, parameters, &HFF, True) Then
            reply.ReturnStatus(0)
            reply.Done(&HFE, 0, 0, 0)
        Else
            reply.Done(&HFE, 2, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Runs one statement and writes its rows and DONE token, or its error; False on error.
    ''' </summary>
    Private Function Run(ByVal reply As Tokens, ByVal statement As String, ByVal parameters As Dictionary(Of String, Object), ByVal doneToken As Byte, ByVal more As Boolean) As Boolean
        Dim result As StatementResult
        Try
            ' Every connection shares one database, and statements run one at a time under this
            ' lock, so sessions get none of the isolation from each other that SQL Server gives
            ' them.
            SyncLock gate
                result = database.Execute(statement, parameters)
            End SyncLock
        Catch ex As Exception
            reply.ErrorMessage(ex.Message)
            If doneToken = &HFD Then reply.Done(&HFD, 2, 0, 0)
            Return False
        End Try
        If result.IsQuery Then reply.Rows(result)
        reply.Done(doneToken, &H10 Or If(more, 1, 0), result.Command, result.Count)
        Return True
    End Function

    ''' <summary>
    ''' One typed parameter value (TYPE_INFO, then the value) at position, which moves past it:
    ''' int, datetime, decimal or nvarchar, the types SqlClient sends for the program's values.
    ''' </summary>
    Private Function ReadValue(ByVal data() As Byte, ByRef position As Integer) As Object
        Dim type = data(position)
        position += 1
        Select Case type
            Case &H26, &H6F
                Dim length = data(position + 1)
                position += 2 + length
                If length = 0 Then Return DBNull.Value
                Dim at = position - length
                If type = &H6F Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(data, at)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(data, at + 4) / 0.3))
                Return If(length = 8, BitConverter.ToInt64(data, at), If(length = 4, BitConverter.ToInt32(data, at), If(length = 2, CInt(BitConverter.ToInt16(data, at)), CInt(data(at)))))
            Case &H6A, &H6C
                Dim scale = data(position + 2)
                Dim length = data(position + 3)
                position += 4 + length
                If length = 0 Then Return DBNull.Value
                Dim digits(11) As Byte
                Array.Copy(data, position - length + 1, digits, 0, Math.Min(12, length - 1))
                Return New Decimal(BitConverter.ToInt32(digits, 0), BitConverter.ToInt32(digits, 4), BitConverter.ToInt32(digits, 8), data(position - length) = 0, scale)
            Case &HE7
                Dim maxLength = BitConverter.ToUInt16(data, position)
                position += 7
                Dim bytes As New IO.MemoryStream
                If maxLength = &HFFFF Then
                    If BitConverter.ToUInt64(data, position) = ULong.MaxValue Then
                        position += 8
                        Return DBNull.Value
                    End If
                    position += 8
                    Do
                        Dim chunk = BitConverter.ToInt32(data, position)
                        bytes.Write(data, position + 4, chunk)
                        position += 4 + chunk
                        If chunk = 0 Then Exit Do
                    Loop
                Else
                    Dim length = BitConverter.ToUInt16(data, position)
                    position += 2
                    If length = &HFFFF Then Return DBNull.Value
                    bytes.Write(data, position, length)
                    position += length
                End If
                Return Encoding.Unicode.GetString(bytes.ToArray)
        End Select
        ' SQL Server accepts every TDS parameter type. Here, any type other than int, datetime,
        ' decimal or numeric, and nvarchar reaches the client as this error.
        Throw New NotSupportedException("Parameter type 0x" & type.ToString("X2") & " is not supported by the stand-in.")
    End Function
End Module

''' <summary>
''' The tokens of one reply, sent as packets of at most 4096 bytes.
''' </summary>
Public Class Tokens
    Private ReadOnly buffer As New IO.MemoryStream
    Private ReadOnly writer As New IO.BinaryWriter(buffer, Encoding.Unicode)
    Private Shared ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub Send(ByVal stream As IO.Stream)
        Dim data = buffer.ToArray
        Dim offset = 0, packet As Byte = 1
        Do
            Dim size = Math.Min(4088, data.Length - offset)
            Dim last = offset + size >= data.Length
            ' The header's SPID is fixed at 51 for every connection, where SQL Server sends each
            ' session's own.
            Dim header() As Byte = {4, If(last, 1, 0), CByte((size + 8) >> 8), CByte((size + 8) And &HFF), 0, 51, packet, 0}
            stream.Write(header, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            packet = CByte((packet + 1) Mod 256)
            If last Then Exit Do
        Loop
        stream.Flush()
    End Sub

    ''' <summary>
    ''' PRELOGIN options VERSION, ENCRYPTION (not supported), INSTOPT, THREADID and MARS, then
    ''' their data.
    ''' </summary>
    Public Sub PreLogin()
        Dim lengths() As Integer = {6, 1, 1, 4, 1}
        Dim offset = lengths.Length * 5 + 1
        For i = 0 To lengths.Length - 1
            writer.Write({CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(lengths(i))})
            offset += lengths(i)
        Next
        writer.Write({&HFF, 15, 0, 7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0})
    End Sub

    Public Sub LoginAck()
        EnvChange(1, "AC01", "master")
        writer.Write({&HE3, 8, 0, 7, 5})
        writer.Write(Collation)
        writer.Write(CByte(0))
        EnvChange(4, "4096", "4096")
        Dim name = "Microsoft SQL Server"
        writer.Write(CByte(&HAD))
        writer.Write(CUShort(10 + name.Length * 2))
        writer.Write({1, &H74, 0, 0, 4})
        BVarChar(name)
        writer.Write({15, 0, 7, &HD0})
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        writer.Write(CByte(&HE3))
        writer.Write(CUShort(3 + (newValue.Length + oldValue.Length) * 2))
        writer.Write(type)
        BVarChar(newValue)
        BVarChar(oldValue)
    End Sub

    Private Sub BVarChar(ByVal text As String)
        writer.Write(CByte(text.Length))
        writer.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Public Sub Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal count As Long)
        writer.Write(token)
        writer.Write(CUShort(status))
        writer.Write(CUShort(command))
        writer.Write(count)
    End Sub

    Public Sub ReturnStatus(ByVal value As Integer)
        writer.Write(CByte(&H79))
        writer.Write(value)
    End Sub

    ''' <summary>
    ''' An ERROR token of class 16, which the client raises as SqlException.
    ''' </summary>
    Public Sub ErrorMessage(ByVal message As String)
        Dim server = "127.0.0.1"
        writer.Write(CByte(&HAA))
        writer.Write(CUShort(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        writer.Write(50000)
        writer.Write({1, 16})
        writer.Write(CUShort(message.Length))
        writer.Write(Encoding.Unicode.GetBytes(message))
        BVarChar(server)
        BVarChar("")
        writer.Write(1)
    End Sub

    ''' <summary>
    ''' COLMETADATA and a ROW token a row. Each column takes one type from its values: int, bigint,
    ''' float, datetime, varbinary or nvarchar.
    ''' </summary>
    Public Sub Rows(ByVal result As StatementResult)
        ' Column types come from the values returned, not from the declared schema as in SQL
        ' Server. The columns of an empty result are all nvarchar, and decimal values go back as
        ' float.
        Dim types = Enumerable.Range(0, result.Columns.Count).Select(Function(i) ColumnType(result, i)).ToArray
        writer.Write(CByte(&H81))
        writer.Write(CUShort(result.Columns.Count))
        For i = 0 To types.Length - 1
            writer.Write(0)
            writer.Write(CUShort(1))
            Select Case types(i)
                Case "int" : writer.Write({&H26, 4})
                Case "bigint" : writer.Write({&H26, 8})
                Case "float" : writer.Write({&H6D, 8})
                Case "datetime" : writer.Write({&H6F, 8})
                Case "varbinary" : writer.Write({&HA5, &H40, &H1F})
                Case Else
                    writer.Write({&HE7, &H40, &H1F})
                    writer.Write(Collation)
            End Select
            BVarChar(result.Columns(i))
        Next
        For Each row In result.Rows
            writer.Write(CByte(&HD1))
            For i = 0 To types.Length - 1
                Dim value = row(i)
                If IsDBNull(value) Then
                    If types(i) = "nvarchar" OrElse types(i) = "varbinary" Then writer.Write(UShort.MaxValue) Else writer.Write(CByte(0))
                    Continue For
                End If
                Select Case types(i)
                    Case "int" : writer.Write(CByte(4)) : writer.Write(Convert.ToInt32(value))
                    Case "bigint" : writer.Write(CByte(8)) : writer.Write(Convert.ToInt64(value))
                    Case "float" : writer.Write(CByte(8)) : writer.Write(Convert.ToDouble(value))
                    Case "datetime"
                        Dim time As Date = value
                        writer.Write(CByte(8))
                        writer.Write(CInt((time.Date - New Date(1900, 1, 1)).TotalDays))
                        writer.Write(CUInt(Math.Min(25919999, Math.Round(time.TimeOfDay.TotalMilliseconds * 0.3))))
                    Case "varbinary"
                        writer.Write(CUShort(value.Length))
                        writer.Write(CType(value, Byte()))
                    Case Else
                        Dim text = If(TypeOf value Is Date, Database.FormatDate(value), Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                        writer.Write(CUShort(text.Length * 2))
                        writer.Write(Encoding.Unicode.GetBytes(text))
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' The column's type from its values; numbers of several kinds widen, other mixes are text.
    ''' </summary>
    Private Shared Function ColumnType(ByVal result As StatementResult, ByVal column As Integer) As String
        Dim numbers() As String = {"int", "bigint", "float"}
        Dim found As String = Nothing
        For Each row In result.Rows
            Dim value = row(column)
            If IsDBNull(value) Then Continue For
            Dim type = If(TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Byte, "int",
                       If(TypeOf value Is Long, If(value >= Integer.MinValue AndAlso value <= Integer.MaxValue, "int", "bigint"),
                       If(TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal, "float",
                       If(TypeOf value Is Date, "datetime", If(TypeOf value Is Byte(), "varbinary", "nvarchar")))))
            If found Is Nothing OrElse found = type Then
                found = type
            ElseIf numbers.Contains(found) AndAlso numbers.Contains(type) Then
                found = numbers(Math.Max(Array.IndexOf(numbers, found), Array.IndexOf(numbers, type)))
            Else
                found = "nvarchar"
            End If
        Next
        Return If(found, "nvarchar")
    End Function
End Class
