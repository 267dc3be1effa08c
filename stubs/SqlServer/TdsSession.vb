' stubs/SqlServer: a stand-in for Microsoft SQL Server (see Program.vb). This part is one client's
' connection, in the part of TDS 7.4 (MS-TDS) that System.Data.SqlClient uses, without encryption:
' PRELOGIN, LOGIN7 with a SQL login, SQL batches and sp_executesql calls.
Imports System.Globalization
Imports System.Net.Sockets

Public Class TdsSession

    Private Const DONE_MORE As UShort = &H1, DONE_ERROR As UShort = &H2, DONE_COUNT As UShort = &H10
    ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Epoch As New Date(1900, 1, 1)

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly db As Database
    Private login As String = String.Empty
    Private host As String = String.Empty

    Public Sub New(client As TcpClient, db As Database)
        Me.client = client
        Me.stream = client.GetStream()
        Me.db = db
    End Sub

    Public Sub Run()
        Using client
            Dim type As Byte
            Dim message = ReadMessage(type)
            Do While message IsNot Nothing
                ' Message types other than these four get no answer at all. SQL Server, by
                ' contrast, answers an attention message with a DONE token that acknowledges the
                ' cancel.
                Select Case type
                    Case &H12 : Send(Prelogin())
                    Case &H10 : Send(Login7(message))
                    Case &H1 : Send(Batch(message))
                    Case &H3 : Send(Rpc(message))
                End Select
                message = ReadMessage(type)
            Loop
        End Using
    End Sub

    ' A client message: the data of its packets up to the one marked end of message.
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadExactly(header) Then Return Nothing
            type = header(0)
            Dim data((CInt(header(2)) << 8 Or header(3)) - 9) As Byte
            If Not ReadExactly(data) Then Return Nothing
            body.Write(data, 0, data.Length)
        Loop Until (header(1) And 1) = 1
        Return body.ToArray()
    End Function

    Private Function ReadExactly(buffer As Byte()) As Boolean
        Dim done = 0
        Do While done < buffer.Length
            Dim n = stream.Read(buffer, done, buffer.Length - done)
            If n = 0 Then Return False
            done += n
        Loop
        Return True
    End Function

    ' Sends a tabular result in packets of at most 4096 bytes, the size the client starts with.
    Private Sub Send(tokens As Byte())
        Dim offset = 0, packetId = 1
        Do
            Dim n = Math.Min(4096 - 8, tokens.Length - offset)
            Dim last = offset + n = tokens.Length
            stream.Write({&H4, If(last, CByte(1), CByte(0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, CByte(packetId And &HFF), 0}, 0, 8)
            stream.Write(tokens, offset, n)
            offset += n
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub

    ' PRELOGIN answer: VERSION, ENCRYPTION (not supported, so the login comes in clear), INSTOPT,
    ' THREADID and MARS (off).
    Private Shared Function Prelogin() As Byte()
        Dim options As Byte()() = {New Byte() {11, 0, 8, 52, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim ms As New MemoryStream()
        Dim offset = options.Length * 5 + 1
        For i = 0 To options.Length - 1
            ms.Write({CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(options(i).Length)}, 0, 5)
            offset += options(i).Length
        Next
        ms.WriteByte(&HFF)
        For Each value In options
            ms.Write(value, 0, value.Length)
        Next
        Return ms.ToArray()
    End Function

    ' LOGIN7: keeps the client's host name and login; any password is accepted.
    Private Function Login7(message As Byte()) As Byte()
        host = LoginField(message, 36)
        login = LoginField(message, 40)
        ' The database named at login is echoed back as the current one without checking that it
        ' exists, whereas SQL Server refuses the login for an unknown database.
        Dim database = LoginField(message, 68)
        Return Tokens(Sub(w)
                          Dim name = If(database = String.Empty, "master", database)
                          w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + name.Length * 2 + 1))
                          w.Write(CByte(1)) : WriteBVarchar(w, name) : w.Write(CByte(0))
                          w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + Collation.Length + 1))
                          w.Write(CByte(7)) : w.Write(CByte(Collation.Length)) : w.Write(Collation) : w.Write(CByte(0))
                          Dim program = "Microsoft SQL Server"
                          w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + program.Length * 2 + 4))
                          w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, &H4}) : WriteBVarchar(w, program) : w.Write(New Byte() {11, 0, 8, 52})
                          WriteDone(w, &HFD, 0, 0, 0)
                      End Sub)
    End Function

    Private Shared Function LoginField(message As Byte(), at As Integer) As String
        Return Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, at), BitConverter.ToUInt16(message, at + 2) * 2)
    End Function

    ' SQL batch: ALL_HEADERS, then the text.
    Private Function Batch(message As Byte()) As Byte()
        Dim headers = BitConverter.ToInt32(message, 0)
        Dim sql = Encoding.Unicode.GetString(message, headers, message.Length - headers)
        Return Results(db.Execute(sql, New Dictionary(Of String, Object), login, host), False)
    End Function

    ' RPC: SqlClient sends parameterized text as sp_executesql(@stmt, @params, values...).
    Private Function Rpc(message As Byte()) As Byte()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Try
            Using r As New BinaryReader(New MemoryStream(message))
                r.ReadBytes(r.ReadInt32() - 4)
                Dim nameLength = r.ReadUInt16()
                ' The procedure's name, or the ID sent in its place, is skipped. Every RPC
                ' therefore runs as sp_executesql with its first value as the text, while SQL
                ' Server runs whichever procedure the call names.
                r.ReadBytes(If(nameLength = &HFFFF, 2, nameLength * 2))
                r.ReadUInt16()
                Do While r.BaseStream.Position < r.BaseStream.Length
                    Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                    r.ReadByte()
                    values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(r)))
                Loop
            End Using
        Catch ex As Exception
            Return Results(New List(Of StatementResult) From {New StatementResult With {.ErrorMessage = ex.Message}}, True)
        End Try
        ' The first two values, the text and its parameter declarations, are left out, so the
        ' declared types are ignored and each value keeps the type its TDS type gave it.
        Dim params = values.Skip(2).ToDictionary(Function(p) p.Key, Function(p) p.Value)
        Return Results(db.Execute(CStr(values(0).Value), params, login, host), True)
    End Function

    ' A parameter's TYPE_INFO and value: nvarchar (also max, as PLP), int, bigint, bit, float, datetime.
    Private Shared Function ReadValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        If type = &HE7 Then
            Dim maxLength = r.ReadUInt16()
            r.ReadBytes(Collation.Length)
            If maxLength = &HFFFF Then Return ReadPlp(r)
            Dim length = r.ReadUInt16()
            Return If(length = &HFFFF, DBNull.Value, CObj(Encoding.Unicode.GetString(r.ReadBytes(length))))
        End If
        ' Only nvarchar, intn, bitn, floatn and datetimen parameters are read. SQL Server also
        ' accepts other types such as decimal, but here they end the call with an error.
        If type <> &H26 AndAlso type <> &H68 AndAlso type <> &H6D AndAlso type <> &H6F Then
            Throw New NotSupportedException("The SQL Server stand-in does not take parameters of TDS type 0x" & type.ToString("X2") & ".")
        End If
        r.ReadByte()
        Dim data = r.ReadBytes(r.ReadByte())
        If data.Length = 0 Then Return DBNull.Value
        Select Case type
            Case &H68 : Return data(0) <> 0
            Case &H6D : Return If(data.Length = 8, BitConverter.ToDouble(data, 0), BitConverter.ToSingle(data, 0))
            Case &H6F : Return Epoch.AddDays(BitConverter.ToInt32(data, 0)).AddTicks(BitConverter.ToUInt32(data, 4) * 100000L \ 3)
        End Select
        Select Case data.Length
            Case 8 : Return BitConverter.ToInt64(data, 0)
            Case 4 : Return BitConverter.ToInt32(data, 0)
            Case 2 : Return BitConverter.ToInt16(data, 0)
            Case Else : Return data(0)
        End Select
    End Function

    Private Shared Function ReadPlp(r As BinaryReader) As Object
        If r.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return DBNull.Value
        Dim text As New MemoryStream()
        Dim chunk = r.ReadUInt32()
        Do While chunk > 0
            text.Write(r.ReadBytes(CInt(chunk)), 0, CInt(chunk))
            chunk = r.ReadUInt32()
        Loop
        Return Encoding.Unicode.GetString(text.ToArray())
    End Function

    ' Each statement's rows and DONE (DONEINPROC within sp_executesql), an ERROR for a failed one,
    ' then the final DONE (RETURNSTATUS and DONEPROC for an RPC).
    Private Shared Function Results(statements As List(Of StatementResult), rpc As Boolean) As Byte()
        Return Tokens(Sub(w)
                          Dim failed = False
                          For Each result In statements
                              If result.ErrorMessage IsNot Nothing Then
                                  WriteError(w, result.ErrorMessage)
                                  failed = True
                                  Exit For
                              End If
                              If result.Columns IsNot Nothing Then WriteRows(w, result)
                              WriteDone(w, If(rpc, CByte(&HFF), CByte(&HFD)), DONE_MORE Or If(result.Count >= 0, DONE_COUNT, 0US), result.Command, result.Count)
                          Next
                          If rpc Then
                              w.Write(CByte(&H79)) : w.Write(0)
                          End If
                          WriteDone(w, If(rpc, CByte(&HFE), CByte(&HFD)), If(failed, DONE_ERROR, 0US), 0, 0)
                      End Sub)
    End Function

    ' COLMETADATA and ROW tokens, each column typed from its first value that is not NULL.
    Private Shared Sub WriteRows(w As BinaryWriter, result As StatementResult)
        ' Column types come from the values rather than from the table's definition, unlike SQL
        ' Server. A column whose values are all NULL, or that has no rows, goes out as
        ' nvarchar(max), decimals go out as float, and short and byte values go out as 4-byte int.
        Dim types = Enumerable.Range(0, result.Columns.Length).Select(
            Function(c) TypeInfo(result.Rows.Select(Function(row) row(c)).FirstOrDefault(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)))).ToArray()
        w.Write(CByte(&H81)) : w.Write(CUShort(result.Columns.Length))
        For c = 0 To result.Columns.Length - 1
            w.Write(0UI) : w.Write(CUShort(1))
            w.Write(types(c))
            WriteBVarchar(w, result.Columns(c))
        Next
        For Each row In result.Rows
            w.Write(CByte(&HD1))
            For c = 0 To row.Length - 1
                WriteValue(w, types(c)(0), row(c))
            Next
        Next
    End Sub

    Private Shared Function TypeInfo(sample As Object) As Byte()
        Select Case True
            Case TypeOf sample Is Long : Return {&H26, 8}
            Case TypeOf sample Is Integer, TypeOf sample Is Short, TypeOf sample Is Byte : Return {&H26, 4}
            Case TypeOf sample Is Double, TypeOf sample Is Single, TypeOf sample Is Decimal : Return {&H6D, 8}
            Case TypeOf sample Is Boolean : Return {&H68, 1}
            Case TypeOf sample Is Date : Return {&H6F, 8}
            Case Else : Return {&HE7, &HFF, &HFF, Collation(0), Collation(1), Collation(2), Collation(3), Collation(4)}
        End Select
    End Function

    Private Shared Sub WriteValue(w As BinaryWriter, type As Byte, value As Object)
        Dim isNull = value Is Nothing OrElse IsDBNull(value)
        Select Case type
            Case &HE7
                If isNull Then
                    w.Write(&HFFFFFFFFFFFFFFFFUL)
                    Return
                End If
                Dim text = Encoding.Unicode.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))
                w.Write(CULng(text.Length))
                If text.Length > 0 Then w.Write(CUInt(text.Length)) : w.Write(text)
                w.Write(0UI)
            Case Else
                If isNull Then
                    w.Write(CByte(0))
                    Return
                End If
                Select Case type
                    Case &H68 : w.Write(CByte(1)) : w.Write(CBool(value))
                    Case &H6D : w.Write(CByte(8)) : w.Write(CDbl(value))
                    Case &H6F
                        ' days since 1900-01-01, then 300ths of a second since midnight
                        Dim ticks300 = CLng(Math.Round((CDate(value) - Epoch).Ticks * 3 / 100000.0))
                        w.Write(CByte(8)) : w.Write(CInt(ticks300 \ 25920000)) : w.Write(CUInt(ticks300 Mod 25920000))
                    Case Else
                        If TypeOf value Is Long Then
                            w.Write(CByte(8)) : w.Write(CLng(value))
                        Else
                            w.Write(CByte(4)) : w.Write(CInt(value))
                        End If
                End Select
        End Select
    End Sub

    Private Shared Sub WriteError(w As BinaryWriter, message As String)
        Dim server = "SqlServerStandIn"
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
        w.Write(CUShort(message.Length)) : w.Write(Encoding.Unicode.GetBytes(message))
        WriteBVarchar(w, server) : w.Write(CByte(0)) : w.Write(0)
    End Sub

    Private Shared Sub WriteDone(w As BinaryWriter, token As Byte, status As UShort, command As UShort, count As Integer)
        w.Write(token) : w.Write(status) : w.Write(command) : w.Write(CULng(Math.Max(count, 0)))
    End Sub

    Private Shared Sub WriteBVarchar(w As BinaryWriter, text As String)
        w.Write(CByte(text.Length)) : w.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Private Shared Function Tokens(write As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream()
        Using w As New BinaryWriter(ms)
            write(w)
        End Using
        Return ms.ToArray()
    End Function

End Class
