' Stand-in for Microsoft SQL Server, which these machines can't have; it is not SQL Server. This file
' is its wire side: the part of TDS 7.4 that the program's SqlClient uses (packets, the tokens of a
' reply, the values of RPC parameters). Program.vb hands every request on to PostgreSQL.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The packets of one client connection: reads whole messages, writes replies (type 0x04) in
''' packets no larger than the size agreed at login.
''' </summary>
Public Class TdsConnection
    Private ReadOnly stream As NetworkStream
    Public PacketSize As Integer = 4096

    Public Sub New(ByVal client As TcpClient)
        stream = client.GetStream()
    End Sub

    ''' <summary>Reads every packet of the next message. Nothing once the client has gone.</summary>
    Public Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Do
            Dim header As Byte() = ReadExact(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim body As Byte() = ReadExact(header(2) * 256 + header(3) - 8)
            If body Is Nothing Then Return Nothing
            message.Write(body, 0, body.Length)
            ' Status bit 0x01 marks the last packet of a message.
            If (header(1) And 1) <> 0 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadExact(ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    Public Sub WriteMessage(ByVal payload As Byte())
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + size >= payload.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And 255)
            ' Bytes 4 and 5 of each header carry the SPID. Here it is always 51 for every
            ' connection, while SQL Server puts the session's own id there.
            packet(5) = 51
            packet(6) = CByte(packetId Mod 256)
            Array.Copy(payload, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub
End Class

''' <summary>The kinds of column a result set is sent with.</summary>
Public Enum ColumnKind
    Int
    BigInt
    DateTime
    Text
End Enum

''' <summary>Builds the tokens of one reply.</summary>
Public Class TokenWriter
    Public Const DoneToken As Byte = &HFD
    Public Const DoneProcToken As Byte = &HFE
    Public Const DoneInProcToken As Byte = &HFF
    Public Const DoneMore As Integer = &H1
    Public Const DoneError As Integer = &H2
    Public Const DoneCount As Integer = &H10
    Public Const DoneAttention As Integer = &H20

    ''' <summary>Latin1_General, case-insensitive, accent-sensitive (LCID 0x0409, sort 52).</summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Day0 As New Date(1900, 1, 1)

    Private ReadOnly data As New MemoryStream
    Private ReadOnly w As New BinaryWriter(data)

    Public Function ToArray() As Byte()
        Return data.ToArray()
    End Function

    Private Sub BVarChar(ByVal writer As BinaryWriter, ByVal text As String)
        writer.Write(CByte(text.Length))
        writer.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    ''' <summary>A token whose body follows its two-byte length.</summary>
    Private Sub Sized(ByVal token As Byte, ByVal body As Action(Of BinaryWriter))
        Dim inner As New MemoryStream
        body(New BinaryWriter(inner))
        w.Write(token)
        w.Write(CUShort(inner.Length))
        w.Write(inner.ToArray())
    End Sub

    Public Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        Sized(&HE3, Sub(b)
                        b.Write(type)
                        BVarChar(b, newValue)
                        BVarChar(b, oldValue)
                    End Sub)
    End Sub

    Public Sub CollationChange()
        Sized(&HE3, Sub(b)
                        b.Write(CByte(7))
                        b.Write(CByte(Collation.Length))
                        b.Write(Collation)
                        b.Write(CByte(0))
                    End Sub)
    End Sub

    Public Sub LoginAck()
        Sized(&HAD, Sub(b)
                        b.Write(CByte(1))
                        b.Write(New Byte() {&H74, 0, 0, 4})
                        BVarChar(b, "Microsoft SQL Server")
                        b.Write(New Byte() {15, 0, 7, 208})
                    End Sub)
    End Sub

    Public Sub [Error](ByVal number As Integer, ByVal severity As Byte, ByVal message As String)
        Sized(&HAA, Sub(b)
                        b.Write(number)
                        ' The state is always 1, the procedure name below is always empty, and the
                        ' line number is always 1. SQL Server instead reports where in the batch
                        ' or procedure the error arose.
                        b.Write(CByte(1))
                        b.Write(severity)
                        b.Write(CUShort(message.Length))
                        b.Write(Encoding.Unicode.GetBytes(message))
                        BVarChar(b, Environment.MachineName)
                        BVarChar(b, "")
                        b.Write(1)
                    End Sub)
    End Sub

    ''' <summary>DONE, DONEPROC or DONEINPROC; curCmd 0xC1 marks the end of a SELECT.</summary>
    Public Sub Done(ByVal token As Byte, ByVal status As Integer, ByVal count As Long, Optional ByVal curCmd As Integer = 0)
        w.Write(token)
        w.Write(CUShort(status))
        w.Write(CUShort(curCmd))
        w.Write(count)
    End Sub

    Public Sub ReturnStatus(ByVal value As Integer)
        w.Write(CByte(&H79))
        w.Write(value)
    End Sub

    Public Sub ColumnMetadata(ByVal names As String(), ByVal kinds As ColumnKind())
        w.Write(CByte(&H81))
        w.Write(CUShort(names.Length))
        For i As Integer = 0 To names.Length - 1
            ' Every column goes with user type 0 and the nullable flag, whether or not the
            ' PostgreSQL column allows nulls, while SQL Server reports each column's own
            ' nullability.
            w.Write(0UI)
            ' Flags: nullable.
            w.Write(CUShort(1))
            ' Only int, bigint and datetime keep a type of their own here, and every other column
            ' goes as nvarchar(max). SQL Server would describe each column by its real type, such
            ' as decimal, bit or varchar.
            Select Case kinds(i)
                Case ColumnKind.Int : w.Write(New Byte() {&H26, 4})
                Case ColumnKind.BigInt : w.Write(New Byte() {&H26, 8})
                Case ColumnKind.DateTime : w.Write(New Byte() {&H6F, 8})
                Case Else
                    ' nvarchar(max): its values go as PLP chunks.
                    w.Write(CByte(&HE7))
                    w.Write(UShort.MaxValue)
                    w.Write(Collation)
            End Select
            BVarChar(w, names(i))
        Next
    End Sub

    Public Sub Row(ByVal values As Object(), ByVal kinds As ColumnKind())
        w.Write(CByte(&HD1))
        For i As Integer = 0 To values.Length - 1
            Dim value As Object = values(i)
            If kinds(i) = ColumnKind.Text Then
                If IsDBNull(value) Then
                    w.Write(ULong.MaxValue)
                Else
                    Dim bytes As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))
                    w.Write(CULng(bytes.Length))
                    If bytes.Length > 0 Then
                        w.Write(bytes.Length)
                        w.Write(bytes)
                    End If
                    w.Write(0)
                End If
            ElseIf IsDBNull(value) Then
                w.Write(CByte(0))
            Else
                Select Case kinds(i)
                    Case ColumnKind.Int
                        w.Write(CByte(4))
                        w.Write(Convert.ToInt32(value))
                    Case ColumnKind.BigInt
                        w.Write(CByte(8))
                        w.Write(Convert.ToInt64(value))
                    Case ColumnKind.DateTime
                        ' Days since 1900-01-01, then the time of day in 1/300 seconds.
                        Dim d As Date = CDate(value)
                        Dim days As Integer = (d.Date - Day0).Days
                        Dim ticks As Long = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                        If ticks >= 300L * 86400 Then
                            days += 1
                            ticks = 0
                        End If
                        w.Write(CByte(8))
                        w.Write(days)
                        w.Write(CUInt(ticks))
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads one RPC parameter value: TYPE_INFO, then the value. Only the types that the program
    ''' sends: INTN, DATETIMN and NVARCHAR (with PLP for nvarchar(max)).
    ''' </summary>
    Public Shared Function ReadValue(ByVal r As BinaryReader) As Object
        Dim type As Byte = r.ReadByte()
        Select Case type
            Case &H26, &H6F
                r.ReadByte()
                Dim length As Byte = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim bytes As Byte() = r.ReadBytes(length)
                If type = &H6F Then
                    Return Day0.AddDays(BitConverter.ToInt32(bytes, 0)).AddTicks(CLng(Math.Round(BitConverter.ToUInt32(bytes, 4) * TimeSpan.TicksPerSecond / 300.0)))
                End If
                Select Case length
                    Case 1 : Return CInt(bytes(0))
                    Case 2 : Return CInt(BitConverter.ToInt16(bytes, 0))
                    Case 4 : Return BitConverter.ToInt32(bytes, 0)
                    Case Else : Return BitConverter.ToInt64(bytes, 0)
                End Select
            Case &HE7
                Dim maxLength As UShort = r.ReadUInt16()
                r.ReadBytes(Collation.Length)
                If maxLength = UShort.MaxValue Then
                    If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                    Dim text As New MemoryStream
                    Do
                        Dim chunk As UInteger = r.ReadUInt32()
                        If chunk = 0 Then Exit Do
                        text.Write(r.ReadBytes(CInt(chunk)))
                    Loop
                    Return Encoding.Unicode.GetString(text.ToArray())
                End If
                Dim size As UShort = r.ReadUInt16()
                If size = UShort.MaxValue Then Return DBNull.Value
                Return Encoding.Unicode.GetString(r.ReadBytes(size))
            Case Else
                Throw New NotSupportedException("The stand-in takes no parameters of TDS type 0x" & type.ToString("X2") & ".")
        End Select
    End Function
End Class
