' Stand-in for Microsoft SQL Server, which these machines can't have; it is not SQL Server. It listens
' on 127.0.0.1:1433, takes the logins, SQL batches and RPC calls of the program's SqlClient (Tds.vb),
' and hands each one to PostgreSQL on 127.0.0.1:5432, where db/dbgrp1.sql lives. It bridges only the
' T-SQL that the program writes: [bracket] names, + joining strings, @name parameters, stored
' procedures called by name with named parameters, and the implicit conversion of parameter values.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Npgsql
Imports NpgsqlTypes

Module Program
    Sub Main()
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433, PostgreSQL behind it on 127.0.0.1:5432")
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub() Call New Session(client).Run())
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub
End Module

''' <summary>One client connection, with its own PostgreSQL connection once logged in.</summary>
Public Class Session
    Private ReadOnly client As TcpClient
    Private ReadOnly tds As TdsConnection
    Private pg As NpgsqlConnection

    Public Sub New(ByVal client As TcpClient)
        Me.client = client
        tds = New TdsConnection(client)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim message As Byte() = tds.ReadMessage(type)
                If message Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : If Not Login(message) Then Exit Do
                    Case &H1 : Batch(message)
                    Case &H3 : Rpc(message)
                    Case &H6
                        Dim reply As New TokenWriter
                        reply.Done(TokenWriter.DoneToken, TokenWriter.DoneAttention, 0)
                        tds.WriteMessage(reply.ToArray())
                    Case Else
                        Exit Do
                End Select
            Loop
        Catch ex As IOException
            ' The client went away.
        Finally
            If pg IsNot Nothing Then pg.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>VERSION, ENCRYPTION not supported (no TLS at all), INSTOPT, THREADID, MARS off.</summary>
    Private Sub PreLogin()
        Dim options As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim head As New MemoryStream
        Dim body As New MemoryStream
        Dim offset As Integer = options.Length * 5 + 1
        For token As Integer = 0 To options.Length - 1
            head.Write(New Byte() {CByte(token), CByte(offset >> 8), CByte(offset And 255), 0, CByte(options(token).Length)})
            body.Write(options(token))
            offset += options(token).Length
        Next
        head.WriteByte(&HFF)
        head.Write(body.ToArray())
        tds.WriteMessage(head.ToArray())
    End Sub

    ''' <summary>
    ''' LOGIN7: logs in to PostgreSQL with the same user, password and database; a refusal there is
    ''' SQL Server's login failure, error 18456.
    ''' </summary>
    Private Function Login(ByVal data As Byte()) As Boolean
        Dim user As String = LoginText(data, 40)
        Dim password As Byte() = Encoding.Unicode.GetBytes(LoginText(data, 44))
        ' The protocol's own encoding of the password: each byte XOR 0xA5, then nibbles swapped back.
        For i As Integer = 0 To password.Length - 1
            Dim b As Integer = password(i) Xor &HA5
            password(i) = CByte(((b << 4) Or (b >> 4)) And 255)
        Next
        Dim database As String = LoginText(data, 68)
        If database = "" Then database = user
        Dim reply As New TokenWriter
        Try
            Dim builder As New NpgsqlConnectionStringBuilder With {.Host = "127.0.0.1", .Port = 5432, .Username = user,
                .Password = Encoding.Unicode.GetString(password), .Database = database}
            pg = New NpgsqlConnection(builder.ConnectionString)
            pg.Open()
        Catch ex As NpgsqlException
            pg = Nothing
            reply.Error(18456, 14, "Login failed for user '" & user & "'.")
            reply.Done(TokenWriter.DoneToken, TokenWriter.DoneError, 0)
            tds.WriteMessage(reply.ToArray())
            Return False
        End Try
        Dim packetSize As Integer = BitConverter.ToInt32(data, 8)
        If packetSize < 512 Then packetSize = 4096
        reply.EnvChange(1, database, "master")
        reply.CollationChange()
        reply.EnvChange(4, packetSize.ToString(), tds.PacketSize.ToString())
        reply.LoginAck()
        reply.Done(TokenWriter.DoneToken, 0, 0)
        tds.WriteMessage(reply.ToArray())
        tds.PacketSize = packetSize
        Return True
    End Function

    Private Shared Function LoginText(ByVal data As Byte(), ByVal at As Integer) As String
        Return Encoding.Unicode.GetString(data, BitConverter.ToUInt16(data, at), BitConverter.ToUInt16(data, at + 2) * 2)
    End Function

    ''' <summary>SQLBatch: ALL_HEADERS, then the text.</summary>
    Private Sub Batch(ByVal data As Byte())
        Dim skip As Integer = BitConverter.ToInt32(data, 0)
        Dim text As String = Encoding.Unicode.GetString(data, skip, data.Length - skip)
        Dim reply As New TokenWriter
        Try
            Dim affected As Integer = Execute(Translate(text, New List(Of String)), New List(Of Object), reply, TokenWriter.DoneToken)
            reply.Done(TokenWriter.DoneToken, If(affected >= 0, TokenWriter.DoneCount, 0), Math.Max(affected, 0))
        Catch ex As Exception
            Fail(reply, ex, TokenWriter.DoneToken)
        End Try
        tds.WriteMessage(reply.ToArray())
    End Sub

    ''' <summary>
    ''' RPC: a stored procedure by name, or sp_executesql (ProcID 10) for text with parameters. A
    ''' procedure becomes a call of the PostgreSQL function of that name with named arguments.
    ''' </summary>
    Private Sub Rpc(ByVal data As Byte())
        Dim reply As New TokenWriter
        Try
            Dim r As New BinaryReader(New MemoryStream(data))
            r.ReadBytes(r.ReadInt32() - 4)
            Dim nameLength As UShort = r.ReadUInt16()
            Dim procedure As String
            If nameLength = UShort.MaxValue Then
                Dim procId As UShort = r.ReadUInt16()
                If procId <> 10 Then Throw New NotSupportedException("The stand-in takes no system procedure with ProcID " & procId & ".")
                procedure = "sp_executesql"
            Else
                procedure = Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2))
            End If
            r.ReadUInt16()
            Dim names As New List(Of String)
            Dim values As New List(Of Object)
            While r.BaseStream.Position < r.BaseStream.Length
                names.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)))
                r.ReadByte()
                values.Add(TokenWriter.ReadValue(r))
            End While

            Dim sql As String
            If procedure = "sp_executesql" Then
                ' @stmt, then @params (the declarations), then the values by name.
                sql = Translate(CStr(values(0)), names.Skip(2).ToList())
                values = values.Skip(2).ToList()
            Else
                Dim arguments As New List(Of String)
                For i As Integer = 0 To names.Count - 1
                    arguments.Add(names(i).TrimStart("@"c) & " => $" & (i + 1))
                Next
                sql = "select * from " & procedure.Replace("[", "").Replace("]", "") & "(" & String.Join(", ", arguments) & ")"
            End If
            Execute(sql, values, reply, TokenWriter.DoneInProcToken)
            reply.ReturnStatus(0)
            reply.Done(TokenWriter.DoneProcToken, 0, 0)
        Catch ex As Exception
            Fail(reply, ex, TokenWriter.DoneProcToken)
        End Try
        tds.WriteMessage(reply.ToArray())
    End Sub

    Private Shared Sub Fail(ByVal reply As TokenWriter, ByVal ex As Exception, ByVal doneToken As Byte)
        Dim message As String = If(TypeOf ex Is PostgresException, CType(ex, PostgresException).MessageText, ex.Message)
        reply.Error(50000, 16, message)
        reply.Done(doneToken, TokenWriter.DoneError, 0)
    End Sub

    ''' <summary>
    ''' Runs the statement on PostgreSQL and writes each result set with its DONE token. A function
    ''' that returns nothing (void) sends no result set, as a procedure without a SELECT. Returns the
    ''' rows affected by statements other than SELECT, or -1.
    ''' </summary>
    Private Function Execute(ByVal sql As String, ByVal values As List(Of Object), ByVal reply As TokenWriter, ByVal doneToken As Byte) As Integer
        Using command As New NpgsqlCommand(sql, pg)
            ' Every value goes as text of type unknown, so PostgreSQL converts it to the type that the
            ' column or argument has, as SQL Server converts a parameter implicitly.
            For Each value As Object In values
                command.Parameters.Add(New NpgsqlParameter With {.NpgsqlDbType = NpgsqlDbType.Unknown, .Value = AsText(value)})
            Next
            Using reader As NpgsqlDataReader = command.ExecuteReader()
                Do
                    If reader.FieldCount > 0 AndAlso reader.GetDataTypeName(0) <> "void" Then
                        Dim names(reader.FieldCount - 1) As String
                        Dim kinds(reader.FieldCount - 1) As ColumnKind
                        For i As Integer = 0 To names.Length - 1
                            names(i) = reader.GetName(i)
                            kinds(i) = KindOf(reader.GetFieldType(i))
                        Next
                        reply.ColumnMetadata(names, kinds)
                        Dim rows As Long = 0
                        While reader.Read()
                            Dim row(names.Length - 1) As Object
                            reader.GetValues(row)
                            reply.Row(row, kinds)
                            rows += 1
                        End While
                        reply.Done(doneToken, TokenWriter.DoneMore Or TokenWriter.DoneCount, rows, &HC1)
                    End If
                Loop While reader.NextResult()
                Return reader.RecordsAffected
            End Using
        End Using
    End Function

    Private Shared Function KindOf(ByVal type As Type) As ColumnKind
        If type Is GetType(Short) OrElse type Is GetType(Integer) Then Return ColumnKind.Int
        If type Is GetType(Long) Then Return ColumnKind.BigInt
        If type Is GetType(Date) Then Return ColumnKind.DateTime
        Return ColumnKind.Text
    End Function

    Private Shared Function AsText(ByVal value As Object) As Object
        If IsDBNull(value) Then Return value
        If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' T-SQL to PostgreSQL, outside string literals: [name] becomes "name", @name becomes the
    ''' positional $n of that parameter, and a + next to a string literal joins strings (||).
    ''' </summary>
    Public Shared Function Translate(ByVal sql As String, ByVal parameters As List(Of String)) As String
        Dim out As New StringBuilder
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            If c = "'"c Then
                Dim j As Integer = i + 1
                While j < sql.Length AndAlso (sql(j) <> "'"c OrElse (j + 1 < sql.Length AndAlso sql(j + 1) = "'"c))
                    j += If(sql(j) = "'"c, 2, 1)
                End While
                j = Math.Min(j + 1, sql.Length)
                out.Append(sql, i, j - i)
                i = j
            ElseIf c = "["c AndAlso sql.IndexOf("]"c, i) > i Then
                Dim j As Integer = sql.IndexOf("]"c, i)
                out.Append(""""c).Append(sql, i + 1, j - i - 1).Append(""""c)
                i = j + 1
            ElseIf c = "@"c Then
                Dim j As Integer = i + 1
                While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                    j += 1
                End While
                Dim name As String = sql.Substring(i, j - i)
                Dim k As Integer = parameters.FindIndex(Function(p) String.Equals(p, name, StringComparison.OrdinalIgnoreCase))
                out.Append(If(k >= 0, "$" & (k + 1), name))
                i = j
            ElseIf c = "+"c AndAlso (out.ToString().TrimEnd().EndsWith("'") OrElse sql.Substring(i + 1).TrimStart().StartsWith("'")) Then
                out.Append("||")
                i += 1
            Else
                out.Append(c)
                i += 1
            End If
        End While
        Return out.ToString()
    End Function
End Class
