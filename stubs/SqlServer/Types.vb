' Stands in for SQL Server: maps declared T-SQL column types to TDS types, writes column metadata and row
' values, and reads the typed parameter values SqlClient sends.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SqlServerStandin

    Public Enum Kind
        NVarChar
        NVarCharMax
        IntN
        Identity
        Bit
        Float
        Dtm
        Dec
        VarBinary
        VarBinaryMax
    End Enum

    ''' <summary>One reply column: its TDS type and, in browse mode, where it comes from.</summary>
    Public Class Col
        Public Name As String
        Public K As Kind = Kind.NVarChar
        Public Size As Integer = 8000      ' NVARCHAR/VARBINARY max bytes, INTN/FLTN size
        Public Prec As Integer = 18
        Public Scale As Integer = 0
        Public Known As Boolean            ' type came from a declared type
        Public TableNo As Integer          ' browse mode: 1-based table, 0 = expression
        Public BaseName As String
        Public IsKey As Boolean

        Public Shared ReadOnly Stamp As String = "t_"
        ''' <summary>
        ''' Every character column is described with this one fixed collation, whereas SQL Server
        ''' sends each column's own collation.
        ''' </summary>
        Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

        ''' <summary>Sets the type from a declared type such as t_nvarchar(50), t_decimal(18,2), INTEGER.</summary>
        Public Sub FromDeclared(decl As String)
            If String.IsNullOrEmpty(decl) Then Return
            Dim d = decl.Trim().ToLowerInvariant()
            If d = "integer" Then K = Kind.Identity : Known = True : Return
            If d.StartsWith(Stamp) Then d = d.Substring(Stamp.Length)
            d = d.Replace("_max", "(max)")
            Dim m = Regex.Match(d, "^(\w+?)(_identity)?\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?$")
            If Not m.Success Then Return
            Dim name = m.Groups(1).Value
            Dim a1 = m.Groups(3).Value, a2 = m.Groups(4).Value
            Known = True
            If m.Groups(2).Success Then K = Kind.Identity : Return
            Select Case name
                ' Single-byte varchar and char, and nchar, are all reported as NVARCHAR with twice
                ' the declared length in bytes, where SQL Server keeps each type; a bare sysname
                ' gets 2 bytes here, while SQL Server's sysname is nvarchar(128).
                Case "nvarchar", "varchar", "nchar", "char", "sysname"
                    If a1 = "max" Then
                        K = Kind.NVarCharMax
                    Else
                        K = Kind.NVarChar
                        Size = If(a1 = "", 2, Math.Min(8000, 2 * CInt(a1)))
                    End If
                ' ntext, text and xml all go as NVARCHAR(MAX), whereas SQL Server sends them as
                ' NTEXT, TEXT and XML columns.
                Case "ntext", "text", "xml" : K = Kind.NVarCharMax
                Case "int" : K = Kind.IntN : Size = 4
                Case "bigint" : K = Kind.IntN : Size = 8
                Case "smallint" : K = Kind.IntN : Size = 2
                Case "tinyint" : K = Kind.IntN : Size = 1
                Case "bit" : K = Kind.Bit
                Case "float" : K = Kind.Float : Size = 8
                Case "real" : K = Kind.Float : Size = 4
                ' All four date types go as 8-byte DATETIME with its 1900 base and 1/300-second
                ' ticks, so date and datetime2 lose their own range and precision; SQL Server
                ' sends SMALLDATETIME, DATE and DATETIME2 columns as those types.
                Case "datetime", "smalldatetime", "date", "datetime2" : K = Kind.Dtm
                Case "decimal", "numeric"
                    K = Kind.Dec
                    Prec = If(a1 = "", 18, CInt(a1)) : Scale = If(a2 = "", 0, CInt(a2))
                ' money and smallmoney go as DECIMAL(19,4) and DECIMAL(10,4), whereas SQL Server
                ' sends them as MONEY and SMALLMONEY.
                Case "money" : K = Kind.Dec : Prec = 19 : Scale = 4
                Case "smallmoney" : K = Kind.Dec : Prec = 10 : Scale = 4
                Case "varbinary", "binary"
                    ' The Else covers both statements, so varbinary(n) and binary(n) go as
                    ' VARBINARY(8000) whatever n is; SQL Server keeps the declared length and
                    ' sends binary as BINARY.
                    If a1 = "max" Then K = Kind.VarBinaryMax Else K = Kind.VarBinary : Size = 8000
                Case "image" : K = Kind.VarBinaryMax
                Case Else : Known = False
            End Select
        End Sub

        ''' <summary>An expression column takes the type of its values.</summary>
        Public Sub FromValues(rows As List(Of Object()), i As Integer)
            Dim sawLong = False, sawBig = False, sawDouble = False, sawBytes = False, longText = False
            For Each r In rows
                Dim v = r(i)
                If TypeOf v Is Long Then
                    sawLong = True
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then sawBig = True
                ElseIf TypeOf v Is Double Then
                    sawDouble = True
                ElseIf TypeOf v Is Byte() Then
                    sawBytes = True
                ElseIf TypeOf v Is String Then
                    If CStr(v).Length > 4000 Then longText = True
                    K = Kind.NVarChar
                    If longText Then K = Kind.NVarCharMax
                    Return
                End If
            Next
            If sawBytes Then
                K = Kind.VarBinaryMax
            ElseIf sawDouble Then
                K = Kind.Float : Size = 8
            ElseIf sawLong Then
                K = Kind.IntN : Size = If(sawBig, 8, 4)
            End If
        End Sub

        Public ReadOnly Property DecSize As Integer
            Get
                If Prec <= 9 Then Return 5
                If Prec <= 19 Then Return 9
                If Prec <= 28 Then Return 13
                Return 17
            End Get
        End Property

        ''' <summary>A key column goes non-nullable, and then as a fixed-length type: Mono's reader hangs on a
        ''' non-nullable INTN, FLTN, BITN or DATETIMN. A decimal key stays nullable.</summary>
        Private ReadOnly Property FixedKey As Boolean
            Get
                Return IsKey AndAlso (K = Kind.IntN OrElse K = Kind.Bit OrElse K = Kind.Float OrElse K = Kind.Dtm)
            End Get
        End Property

        Public Sub WriteMeta(o As OutBuf)
            o.I32(0)
            If K = Kind.Identity Then
                o.U16(&H10)
            Else
                o.U16(If(IsKey AndAlso K <> Kind.Dec, &H8, &H9))
            End If
            If FixedKey Then
                Select Case K
                    Case Kind.IntN : o.U8(If(Size = 1, &H30, If(Size = 2, &H34, If(Size = 4, &H38, &H7F))))
                    Case Kind.Bit : o.U8(&H32)
                    Case Kind.Float : o.U8(If(Size = 4, &H3B, &H3E))
                    Case Kind.Dtm : o.U8(&H3D)
                End Select
                o.BStr(Name)
                Return
            End If
            Select Case K
                Case Kind.NVarChar : o.U8(&HE7) : o.U16(Size) : o.Raw(Collation)
                Case Kind.NVarCharMax : o.U8(&HE7) : o.U16(&HFFFF) : o.Raw(Collation)
                Case Kind.IntN : o.U8(&H26) : o.U8(Size)
                Case Kind.Identity : o.U8(&H38)
                Case Kind.Bit : o.U8(&H68) : o.U8(1)
                Case Kind.Float : o.U8(&H6D) : o.U8(Size)
                Case Kind.Dtm : o.U8(&H6F) : o.U8(8)
                Case Kind.Dec : o.U8(&H6A) : o.U8(DecSize) : o.U8(Prec) : o.U8(Scale)
                Case Kind.VarBinary : o.U8(&HA5) : o.U16(Size)
                Case Kind.VarBinaryMax : o.U8(&HA5) : o.U16(&HFFFF)
            End Select
            o.BStr(Name)
        End Sub

        ''' <summary>Writes one row value in this column's type; values that do not convert go as NULL.</summary>
        Public Sub WriteValue(o As OutBuf, v As Object)
            If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                Try
                    v = Convert(v)
                Catch
                    v = Nothing
                End Try
            Else
                v = Nothing
            End If
            If FixedKey Then
                Dim o2 As New OutBuf()
                If K = Kind.Dtm Then
                    WriteNullable(o2, If(v, New Date(1900, 1, 1)))
                Else
                    WriteNullable(o2, If(v, 0L))
                End If
                Dim b = o2.Ms.ToArray()
                o.Ms.Write(b, 1, b.Length - 1)   ' the value without its length byte
                Return
            End If
            WriteNullable(o, v)
        End Sub

        Private Sub WriteNullable(o As OutBuf, v As Object)
            Select Case K
                Case Kind.NVarChar
                    If v Is Nothing Then o.U16(&HFFFF) : Return
                    Dim b = Encoding.Unicode.GetBytes(CStr(v))
                    If b.Length > Size Then ReDim Preserve b(Size - 1)
                    o.U16(b.Length) : o.Raw(b)
                Case Kind.NVarCharMax, Kind.VarBinaryMax
                    If v Is Nothing Then o.I64(-1) : Return
                    Dim b = If(K = Kind.NVarCharMax, Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte()))
                    o.I64(b.Length)
                    If b.Length > 0 Then o.I32(b.Length) : o.Raw(b)
                    o.I32(0)
                Case Kind.VarBinary
                    If v Is Nothing Then o.U16(&HFFFF) : Return
                    Dim b = CType(v, Byte())
                    o.U16(b.Length) : o.Raw(b)
                Case Kind.Identity
                    o.I32(If(v Is Nothing, 0, CInt(v)))
                Case Kind.IntN
                    If v Is Nothing Then o.U8(0) : Return
                    o.U8(Size)
                    Dim b = BitConverter.GetBytes(CLng(v))
                    o.Ms.Write(b, 0, Size)
                Case Kind.Bit
                    If v Is Nothing Then o.U8(0) : Return
                    o.U8(1) : o.U8(If(CBool(v), 1, 0))
                Case Kind.Float
                    If v Is Nothing Then o.U8(0) : Return
                    o.U8(Size)
                    If Size = 4 Then o.Raw(BitConverter.GetBytes(CSng(v))) Else o.Raw(BitConverter.GetBytes(CDbl(v)))
                Case Kind.Dtm
                    If v Is Nothing Then o.U8(0) : Return
                    Dim dt = CDate(v)
                    o.U8(8)
                    o.I32((dt.Date - New Date(1900, 1, 1)).Days)
                    o.I32(CInt(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3)))
                Case Kind.Dec
                    If v Is Nothing Then o.U8(0) : Return
                    Dim d = Math.Round(CDec(v), Scale, MidpointRounding.AwayFromZero)
                    Dim scaled = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, Scale)))
                    Dim bits = Decimal.GetBits(scaled)
                    Dim mag As New List(Of Byte)
                    For j = 0 To 2
                        mag.AddRange(BitConverter.GetBytes(bits(j)))
                    Next
                    While mag.Count < 16 : mag.Add(0) : End While
                    o.U8(DecSize)
                    o.U8(If(d < 0, 0, 1))
                    o.Raw(mag.GetRange(0, DecSize - 1).ToArray())
            End Select
        End Sub

        ''' <summary>Converts a raw SQLite value (Long, Double, String, Byte()) to this column's type.</summary>
        Private Function Convert(v As Object) As Object
            Dim inv = CultureInfo.InvariantCulture
            Select Case K
                Case Kind.NVarChar, Kind.NVarCharMax
                    If TypeOf v Is Double Then Return CDbl(v).ToString("R", inv)
                    If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
                    Return System.Convert.ToString(v, inv)
                Case Kind.VarBinary, Kind.VarBinaryMax
                    If TypeOf v Is Byte() Then Return v
                    Return Encoding.UTF8.GetBytes(System.Convert.ToString(v, inv))
                Case Kind.IntN, Kind.Identity
                    If TypeOf v Is String Then Return Long.Parse(CStr(v).Trim(), inv)
                    Return System.Convert.ToInt64(v, inv)
                Case Kind.Bit
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim().ToLowerInvariant()
                        Return s = "true" OrElse s = "y" OrElse (IsNumeric(s) AndAlso Val(s) <> 0)
                    End If
                    Return System.Convert.ToDouble(v, inv) <> 0
                Case Kind.Float
                    Return System.Convert.ToDouble(v, inv)
                Case Kind.Dec
                    If TypeOf v Is String Then Return Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, inv)
                    Return System.Convert.ToDecimal(v, inv)
                Case Kind.Dtm
                    Return ParseDate(v)
            End Select
            Return v
        End Function

        Public Shared ReadOnly DateFormat As String = "yyyy/MM/dd HH:mm:ss"

        Public Shared Function ParseDate(v As Object) As Date
            If TypeOf v Is Long Then v = CLng(v).ToString(CultureInfo.InvariantCulture)
            Dim s = CStr(v).Trim()
            Dim d As Date
            Dim forms = {"yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "yyyy/M/d H:m:s", "yyyy/M/d", "yyyyMMdd", "yyyy-MM-dd HH:mm:ss",
                         "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd", "yyyy/MM/dd HH:mm", "yyyyMMdd HH:mm:ss",
                         "MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy"}
            If Date.TryParseExact(s, forms, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            Return Date.Parse(s, CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Reads one RPC parameter value (TYPE_INFO then value) as a value SQLite can bind.</summary>
    Public Module ParamReader
        Public Function ReadValue(b As InBuf) As Object
            Dim t = b.U8()
            Select Case t
                Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                    Dim max = b.U16() : b.Bytes(5)
                    Dim raw As Byte()
                    If max = &HFFFF Then
                        raw = b.Plp()
                    Else
                        Dim n = b.U16()
                        raw = If(n = &HFFFF, Nothing, b.Bytes(n))
                    End If
                    If raw Is Nothing Then Return DBNull.Value
                    ' The five collation bytes were skipped, and VARCHAR, CHAR and TEXT values are
                    ' decoded with the process default encoding, whereas SQL Server decodes them
                    ' with the code page of the collation that was sent.
                    Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(raw), Encoding.Default.GetString(raw))
                Case &H63, &H23 ' NTEXT, TEXT
                    b.I32() : b.Bytes(5)
                    Dim n = b.I32()
                    If n < 0 Then Return DBNull.Value
                    Dim raw = b.Bytes(n)
                    Return If(t = &H63, Encoding.Unicode.GetString(raw), Encoding.Default.GetString(raw))
                Case &HA5, &HAD ' BIGVARBINARY, BIGBINARY
                    Dim max = b.U16()
                    If max = &HFFFF Then
                        Dim raw = b.Plp()
                        Return If(raw Is Nothing, CObj(DBNull.Value), raw)
                    End If
                    Dim n = b.U16()
                    Return If(n = &HFFFF, CObj(DBNull.Value), b.Bytes(n))
                Case &H22 ' IMAGE
                    b.I32()
                    Dim n = b.I32()
                    Return If(n < 0, CObj(DBNull.Value), b.Bytes(n))
                Case &H30, &H34, &H38, &H7F, &H32, &H3E, &H3B, &H3D ' fixed-length types
                    Return Decode(t, b.Bytes(FixedSize(t)), 0)
                Case &H26, &H68, &H6D, &H6F, &H6E, &H24 ' INTN, BITN, FLTN, DATETIMN, MONEYN, GUID
                    b.U8()
                    Dim n = b.U8()
                    If n = 0 Then Return DBNull.Value
                    Return Decode(t, b.Bytes(n), 0)
                Case &H6A, &H6C ' DECIMALN, NUMERICN
                    b.U8() : b.U8()
                    Dim scale = b.U8()
                    Dim n = b.U8()
                    If n = 0 Then Return DBNull.Value
                    Return Decode(t, b.Bytes(n), scale)
                Case &H28 ' DATEN
                    Dim n = b.U8()
                    If n = 0 Then Return DBNull.Value
                    Dim r = b.Bytes(3)
                    Return New Date(1, 1, 1).AddDays(r(0) Or (CInt(r(1)) << 8) Or (CInt(r(2)) << 16)).ToString(Col.DateFormat, CultureInfo.InvariantCulture)
                Case Else
                    ' Parameter types not listed here, for example DATETIME2, TIME,
                    ' DATETIMEOFFSET, XML or table-valued ones, throw, while SQL Server accepts
                    ' them.
                    Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
            End Select
        End Function

        Private Function FixedSize(t As Integer) As Integer
            Select Case t
                Case &H30, &H32 : Return 1
                Case &H34 : Return 2
                Case &H38, &H3B : Return 4
                Case Else : Return 8
            End Select
        End Function

        Private Function Decode(t As Integer, r As Byte(), scale As Integer) As Object
            Dim inv = CultureInfo.InvariantCulture
            Select Case t
                Case &H26, &H30, &H34, &H38, &H7F
                    Select Case r.Length
                        Case 1 : Return CLng(r(0))
                        Case 2 : Return CLng(BitConverter.ToInt16(r, 0))
                        Case 4 : Return CLng(BitConverter.ToInt32(r, 0))
                        Case Else : Return BitConverter.ToInt64(r, 0)
                    End Select
                Case &H68, &H32 : Return CLng(If(r(0) <> 0, 1, 0))
                Case &H6D, &H3E, &H3B
                    If r.Length = 4 Then Return CDbl(BitConverter.ToSingle(r, 0))
                    Return BitConverter.ToDouble(r, 0)
                Case &H6F, &H3D
                    Dim d As Date
                    If r.Length = 4 Then
                        d = New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(r, 0)).AddMinutes(BitConverter.ToUInt16(r, 2))
                    Else
                        d = New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(r, 0)).AddMilliseconds(BitConverter.ToUInt32(r, 4) / 0.3)
                    End If
                    Return d.ToString(Col.DateFormat, inv)
                Case &H6E
                    Dim raw As Long
                    If r.Length = 4 Then raw = BitConverter.ToInt32(r, 0) Else raw = (CLng(BitConverter.ToInt32(r, 0)) << 32) Or BitConverter.ToUInt32(r, 4)
                    Return CDbl(raw / 10000D)
                Case &H24 : Return New Guid(r).ToString()
                Case &H6A, &H6C
                    Dim m(11) As Byte
                    Array.Copy(r, 1, m, 0, Math.Min(12, r.Length - 1))
                    Dim d As New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), r(0) = 0, CByte(scale))
                    If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 1000000000000000000D Then Return CLng(d)
                    Return CDbl(d)
            End Select
            Return DBNull.Value
        End Function
    End Module

End Namespace
