' Stand-in for Microsoft SQL Server (none runs here): a small TDS 7.4 server on 127.0.0.1 that speaks
' enough of the protocol for the program's SqlClient calls and hands their SQL to SQLite, one file
' <catalog>.db a catalog, in a data folder. It holds no rows of its own and grants nothing.
'   mono SqlServer.exe DATA-FOLDER PORT              serves until it is ended
'   mono SqlServer.exe DATA-FOLDER CATALOG SCRIPT    runs a T-SQL script into the catalog, made if new
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Mono.Data.Sqlite

Module SqlServer
    Sub Main(args As String())
        If args.Length = 3 Then
            Using db = Catalog(args(0), args(1), False), script As New SqliteCommand(Translate(File.ReadAllText(args(2))), db)
                script.ExecuteNonQuery()
            End Using
            Return
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Do
            Dim session As New Session(listener.AcceptTcpClient().GetStream(), args(0))
            Call New Thread(AddressOf session.Serve).Start()
        Loop
    End Sub

    ''' <summary>Opens a catalog's SQLite file; a login opens only a catalog that exists.</summary>
    Function Catalog(folder As String, name As String, mustExist As Boolean) As SqliteConnection
        Dim db As New SqliteConnection("Data Source=" & Path.Combine(folder, name & ".db") & ";FailIfMissing=" & mustExist)
        db.Open()
        Return db
    End Function

    ''' <summary>The T-SQL that SQLite writes otherwise: top(n) becomes LIMIT n, an identity key an autoincrement one.</summary>
    Function Translate(sql As String) As String
        sql = Regex.Replace(sql, "\bint\s+identity\s*\([^)]*\)\s+primary\s+key", "integer primary key autoincrement", RegexOptions.IgnoreCase)
        Dim top = Regex.Match(sql, "\btop\s*\(\s*(\d+)\s*\)", RegexOptions.IgnoreCase)
        If top.Success Then sql = sql.Remove(top.Index, top.Length).TrimEnd(" "c, ";"c) & " LIMIT " & top.Groups(1).Value
        Return sql
    End Function
End Module

''' <summary>One client connection: its requests in, its catalog, the SET options it turned on, its reply out.</summary>
Class Session
    ReadOnly net As Stream, folder As String
    ReadOnly reply As New MemoryStream
    Dim db As SqliteConnection
    Dim fmtOnly, browse As Boolean
    ' Latin1_General_CI_AS, the collation of every nvarchar here.
    Shared ReadOnly collation As Byte() = {9, 4, &HD0, 0, &H34}

    Sub New(net As Stream, folder As String)
        Me.net = net
        Me.folder = folder
    End Sub

    Sub Serve()
        Try
            Do
                Dim type As Byte, message = Receive(type)
                If message Is Nothing Then Exit Do
                Select Case type
                    Case &H12 ' PRELOGIN: version 16.0, encryption not supported, no instance, no MARS
                        Write(New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF, 16, 0, 0, 0, 0, 0, 2, 0, 0})
                    Case &H10
                        Login(message)
                    Case 1 ' SQL batch, after its ALL_HEADERS
                        Dim skip = BitConverter.ToInt32(message, 0)
                        Execute(Encoding.Unicode.GetString(message, skip, message.Length - skip), New Dictionary(Of String, Object), False)
                    Case 3
                        Rpc(message)
                End Select
                Send()
            Loop
        Catch ex As IOException
        Finally
            net.Close()
            If db IsNot Nothing Then db.Dispose()
        End Try
    End Sub

    ''' <summary>LOGIN7 with any login: opens the catalog it names, then LOGINACK, the database and collation ENVCHANGEs and DONE.</summary>
    Sub Login(message As Byte())
        Dim name = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2)
        Try
            db = Catalog(folder, name, True)
        Catch ex As Exception
            Fail(4060, "Cannot open database """ & name & """ requested by the login. " & ex.Message, &HFD)
            Return
        End Try
        Token(&HE3, CByte(1), name, "")
        Token(&HE3, CByte(7), CByte(5), collation, CByte(0))
        Token(&HAD, CByte(1), New Byte() {&H74, 0, 0, 4}, "SqlServer stand-in", New Byte() {16, 0, 0, 0})
        Done(&HFD, 0, 0)
    End Sub

    ''' <summary>An RPC call of sp_executesql: its statement, its parameter list (skipped), then the parameters' values.</summary>
    Sub Rpc(message As Byte())
        Dim r As New BinaryReader(New MemoryStream(message))
        r.ReadBytes(r.ReadInt32() - 4)
        Dim nameLength = r.ReadUInt16()
        r.ReadBytes(If(nameLength = &HFFFF, 2, nameLength * 2) + 2)
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Do While r.BaseStream.Position < message.Length
            Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(r)))
        Loop
        Execute(values(0).Value, values.Skip(2).ToDictionary(Function(p) p.Key, Function(p) p.Value), True)
    End Sub

    ''' <summary>A parameter's value: nvarchar (&HE7), or int (&H26) and bit (&H68) as integers.</summary>
    Function ReadValue(r As BinaryReader) As Object
        If r.ReadByte() = &HE7 Then
            r.ReadBytes(7)
            Dim length = r.ReadUInt16()
            Return If(length = &HFFFF, DBNull.Value, Encoding.Unicode.GetString(r.ReadBytes(length)))
        End If
        r.ReadByte()
        Dim bytes = r.ReadBytes(r.ReadByte())
        Select Case bytes.Length
            Case 0 : Return DBNull.Value
            Case 1 : Return CInt(bytes(0))
            Case 2 : Return BitConverter.ToInt16(bytes, 0)
            Case 4 : Return BitConverter.ToInt32(bytes, 0)
            Case Else : Return BitConverter.ToInt64(bytes, 0)
        End Select
    End Function

    ''' <summary>Runs the statements between SET FMTONLY / SET NO_BROWSETABLE options, each under the options before it.
    ''' Options set inside sp_executesql revert when it returns, as on SQL Server.</summary>
    Sub Execute(sql As String, values As Dictionary(Of String, Object), inProc As Boolean)
        Dim outer = {fmtOnly, browse}
        Dim parts = Regex.Split(sql, "\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\b\s*;?", RegexOptions.IgnoreCase)
        For i = 0 To parts.Length - 1 Step 3
            If parts(i).Trim() <> "" Then Statement(parts(i), values, If(inProc, &HFF, &HFD))
            If i + 2 < parts.Length Then
                If parts(i + 1).ToUpper() = "FMTONLY" Then fmtOnly = parts(i + 2).ToUpper() = "ON" Else browse = parts(i + 2).ToUpper() = "ON"
            End If
        Next
        If inProc Then fmtOnly = outer(0) : browse = outer(1)
        Done(If(inProc, &HFE, &HFD), 0, 0)
    End Sub

    ''' <summary>One statement: its rows, or the rows it changed, or its error.</summary>
    Sub Statement(sql As String, values As Dictionary(Of String, Object), doneToken As Byte)
        Dim mark = reply.Length
        Try
            Using command As New SqliteCommand(Translate(sql), db)
                For Each value In values
                    command.Parameters.AddWithValue(value.Key, value.Value)
                Next
                Using r = command.ExecuteReader(If(fmtOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                    If r.FieldCount = 0 Then Done(doneToken, &H11, r.RecordsAffected) Else Result(r, doneToken)
                End Using
            End Using
        Catch ex As Exception
            reply.SetLength(mark)
            Fail(50000, ex.Message, doneToken)
        End Try
    End Sub

    ''' <summary>COLMETADATA; in browse mode TABNAME and COLINFO, naming base tables and keys; then the rows, none under FMTONLY.</summary>
    Sub Result(r As SqliteDataReader, doneToken As Byte)
        Dim columns = r.GetSchemaTable().Rows.Cast(Of DataRow).ToList()
        Dim kinds = columns.Select(Function(c) c("DataTypeName").ToString().ToLower()).Select(Function(t) If(t = "bit", "bit", If(t.Contains("int"), "int", "nvarchar"))).ToList()
        Dim tables = columns.Select(Function(c) c("BaseTableName").ToString()).Distinct().ToList()
        Write(CByte(&H81), CUShort(columns.Count))
        ' A NOT NULL int or bit goes as the fixed type INT4 or BIT, with no length before its values.
        Dim nullable = columns.Select(Function(c) CBool(c("AllowDBNull"))).ToList()
        For i = 0 To columns.Count - 1
            Dim flags = If(nullable(i), 1, 0) Or 8 Or If(columns(i)("IsAutoIncrement"), &H10, 0)
            Dim type = If(kinds(i) = "bit", If(nullable(i), New Byte() {&H68, 1}, New Byte() {&H32}), If(kinds(i) = "int", If(nullable(i), New Byte() {&H26, 4}, New Byte() {&H38}), Bytes(CByte(&HE7), CUShort(8000), collation)))
            Write(0, CUShort(flags), type, columns(i)("ColumnName").ToString())
        Next
        If browse Then
            Token(&HA4, tables.SelectMany(Function(t) Bytes(CByte(1), CUShort(t.Length), Encoding.Unicode.GetBytes(t))).ToArray())
            Token(&HA5, columns.SelectMany(Function(c, i) Bytes(CByte(i + 1), CByte(tables.IndexOf(c("BaseTableName").ToString()) + 1), CByte(If(c("IsKey"), 8, 0)))).ToArray())
        End If
        Dim count = 0
        Do While Not fmtOnly AndAlso r.Read()
            Write(CByte(&HD1))
            For i = 0 To columns.Count - 1
                If r.IsDBNull(i) Then
                    Write(If(kinds(i) = "nvarchar", New Byte() {&HFF, &HFF}, New Byte() {0}))
                ElseIf kinds(i) = "nvarchar" Then
                    Dim text = Encoding.Unicode.GetBytes(r.GetValue(i).ToString())
                    Write(CUShort(text.Length), text)
                ElseIf kinds(i) = "bit" Then
                    Write(If(nullable(i), New Byte() {1}, New Byte() {}), CByte(If(Convert.ToBoolean(r.GetValue(i)), 1, 0)))
                Else
                    Write(If(nullable(i), New Byte() {4}, New Byte() {}), Convert.ToInt32(r.GetValue(i)))
                End If
            Next
            count += 1
        Loop
        Done(doneToken, &H11, count, &HC1)
    End Sub

    ''' <summary>An ERROR token of class 16, then the DONE that marks the error.</summary>
    Sub Fail(number As Integer, text As String, doneToken As Byte)
        Token(&HAA, number, CByte(1), CByte(16), CUShort(text.Length), Encoding.Unicode.GetBytes(text), "SqlServer stand-in", "", 1)
        Done(doneToken, 3, 0)
    End Sub

    Sub Done(token As Byte, status As Integer, count As Integer, Optional command As Integer = 0)
        Write(token, CUShort(status), CUShort(command), CLng(count))
    End Sub

    Sub Token(type As Byte, ParamArray parts As Object())
        Dim body = Bytes(parts)
        Write(type, CUShort(body.Length), body)
    End Sub

    Sub Write(ParamArray parts As Object())
        Dim data = Bytes(parts)
        reply.Write(data, 0, data.Length)
    End Sub

    ''' <summary>Parts laid end to end, little-endian: a Byte, a UShort, an Integer, a Long, raw bytes, or a string with its byte length.</summary>
    Shared Function Bytes(ParamArray parts As Object()) As Byte()
        Dim out As New MemoryStream
        For Each part In parts
            Dim data As Byte()
            If TypeOf part Is Byte() Then
                data = part
            ElseIf TypeOf part Is String Then
                data = New Byte() {CByte(part.Length)}.Concat(Encoding.Unicode.GetBytes(part)).ToArray()
            ElseIf TypeOf part Is Byte Then
                data = New Byte() {part}
            Else
                data = BitConverter.GetBytes(part)
            End If
            out.Write(data, 0, data.Length)
        Next
        Return out.ToArray()
    End Function

    ''' <summary>One message: the packets' bodies up to the one marked end of message; Nothing when the client is gone.</summary>
    Function Receive(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream, head(7) As Byte
        Do
            If Not Fill(head) Then Return Nothing
            type = head(0)
            Dim body(head(2) * 256 + head(3) - 9) As Byte
            If Not Fill(body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (head(1) And 1) = 1
        Return message.ToArray()
    End Function

    Function Fill(buffer As Byte()) As Boolean
        Dim have = 0
        Do While have < buffer.Length
            Dim got = net.Read(buffer, have, buffer.Length - have)
            If got = 0 Then Return False
            have += got
        Loop
        Return True
    End Function

    ''' <summary>The reply in packets of at most 4096 bytes, the last marked end of message.</summary>
    Sub Send()
        Dim data = reply.ToArray(), at = 0
        reply.SetLength(0)
        Do
            Dim size = Math.Min(4088, data.Length - at)
            net.Write(New Byte() {4, If(at + size = data.Length, 1, 0), CByte((size + 8) >> 8), CByte((size + 8) And 255), 0, 0, 1, 0}, 0, 8)
            net.Write(data, at, size)
            at += size
        Loop Until at = data.Length
    End Sub
End Class
