' Stands in for SQL Server: TDS packets, the reader of client messages and the writer of reply tokens.
Imports System.IO
Imports System.Text

Namespace SqlServerStandin

    ''' <summary>Reads little-endian values from a client message.</summary>
    Public Class InBuf
        Public Data As Byte()
        Public Pos As Integer

        Public Sub New(d As Byte())
            Data = d
        End Sub

        Public Function U8() As Integer
            Pos += 1
            Return Data(Pos - 1)
        End Function

        Public Function U16() As Integer
            Pos += 2
            Return BitConverter.ToUInt16(Data, Pos - 2)
        End Function

        Public Function I32() As Integer
            Pos += 4
            Return BitConverter.ToInt32(Data, Pos - 4)
        End Function

        Public Function U64() As ULong
            Pos += 8
            Return BitConverter.ToUInt64(Data, Pos - 8)
        End Function

        Public Function Bytes(n As Integer) As Byte()
            Dim b(n - 1) As Byte
            Array.Copy(Data, Pos, b, 0, n)
            Pos += n
            Return b
        End Function

        Public Function Ucs(chars As Integer) As String
            Dim s = Encoding.Unicode.GetString(Data, Pos, chars * 2)
            Pos += chars * 2
            Return s
        End Function

        Public ReadOnly Property Left As Integer
            Get
                Return Data.Length - Pos
            End Get
        End Property

        ''' <summary>PLP value: 8-byte total length (all ones = NULL), then chunks ended by a 0 chunk.</summary>
        Public Function Plp() As Byte()
            Dim total = U64()
            If total = ULong.MaxValue Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(Data, Pos, n)
                Pos += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>Skips ALL_HEADERS and returns the transaction descriptor it carries (0 if none).</summary>
        Public Function AllHeaders() As Long
            Dim desc As Long = 0
            Dim start = Pos
            Dim total = I32()
            While Pos < start + total
                Dim hs = Pos
                Dim hlen = I32()
                Dim htype = U16()
                If htype = 2 Then desc = BitConverter.ToInt64(Data, Pos)
                Pos = hs + hlen
            End While
            Pos = start + total
            Return desc
        End Function
    End Class

    ''' <summary>Builds the reply tokens of one message.</summary>
    Public Class OutBuf
        Public Ms As New MemoryStream()

        Public Sub U8(v As Integer)
            Ms.WriteByte(CByte(v And &HFF))
        End Sub

        Public Sub U16(v As Integer)
            U8(v) : U8(v >> 8)
        End Sub

        Public Sub I32(v As Integer)
            Raw(BitConverter.GetBytes(v))
        End Sub

        Public Sub I64(v As Long)
            Raw(BitConverter.GetBytes(v))
        End Sub

        Public Sub Raw(b As Byte())
            Ms.Write(b, 0, b.Length)
        End Sub

        ''' <summary>B_VARCHAR: 1-byte char count and UCS-2.</summary>
        Public Sub BStr(s As String)
            U8(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
        End Sub

        ''' <summary>US_VARCHAR: 2-byte char count and UCS-2.</summary>
        Public Sub UsStr(s As String)
            U16(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
        End Sub

        Public Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
            U8(token) : U16(status) : U16(cmd) : I64(count)
        End Sub

        Public Sub EnvChange(type As Integer, newV As Byte(), oldV As Byte())
            Dim b As New OutBuf()
            b.U8(type)
            b.U8(newV.Length) : b.Raw(newV)
            b.U8(oldV.Length) : b.Raw(oldV)
            U8(&HE3) : U16(CInt(b.Ms.Length)) : Raw(b.Ms.ToArray())
        End Sub

        Public Sub EnvChangeText(type As Integer, newV As String, oldV As String)
            Dim b As New OutBuf()
            b.U8(type) : b.BStr(newV) : b.BStr(oldV)
            U8(&HE3) : U16(CInt(b.Ms.Length)) : Raw(b.Ms.ToArray())
        End Sub

        Public Sub ErrorToken(number As Integer, message As String)
            Dim b As New OutBuf()
            b.I32(number) : b.U8(1) : b.U8(16)
            b.UsStr(message) : b.BStr("STANDIN") : b.BStr("") : b.I32(1)
            U8(&HAA) : U16(CInt(b.Ms.Length)) : Raw(b.Ms.ToArray())
        End Sub
    End Class

    Public Module Packets
        ''' <summary>Reads one client message (all its packets). Returns Nothing at end of stream.</summary>
        Public Function ReadMessage(s As Stream, ByRef type As Integer, ByRef status As Integer) As Byte()
            Dim ms As New MemoryStream()
            Dim first = True
            Do
                Dim h = ReadExact(s, 8)
                If h Is Nothing Then Return Nothing
                If first Then type = h(0) : status = h(1) : first = False
                Dim len = (CInt(h(2)) << 8) Or h(3)
                Dim body = ReadExact(s, len - 8)
                If body Is Nothing Then Return Nothing
                ms.Write(body, 0, body.Length)
                If (h(1) And 1) <> 0 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function

        Private Function ReadExact(s As Stream, n As Integer) As Byte()
            Dim b(n - 1) As Byte
            Dim got = 0
            While got < n
                Dim r = s.Read(b, got, n - got)
                If r <= 0 Then Return Nothing
                got += r
            End While
            Return b
        End Function

        ''' <summary>Sends a reply message (type 0x04) cut into packets of at most packetSize bytes.</summary>
        Public Sub SendMessage(s As Stream, data As Byte(), packetSize As Integer)
            Dim room = packetSize - 8
            Dim pos = 0
            Dim id = 1
            Do
                Dim n = Math.Min(room, data.Length - pos)
                Dim last = pos + n >= data.Length
                Dim p(n + 7) As Byte
                p(0) = 4 : p(1) = If(last, 1, 0)
                p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
                ' Bytes 4 and 5, the SPID, stay zero here, while SQL Server puts the session's
                ' SPID there in each reply packet.
                p(6) = CByte(id And &HFF)
                Array.Copy(data, pos, p, 8, n)
                s.Write(p, 0, p.Length)
                pos += n : id += 1
                If last Then Exit Do
            Loop
            s.Flush()
        End Sub
    End Module

End Namespace
