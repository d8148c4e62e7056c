' Stands in for SQL Server: one client connection. Answers PRELOGIN and LOGIN7, runs SQL batches and
' sp_executesql RPCs on the connection's own SQLite connection (current catalog as main, other catalogs
' attached), and handles transaction requests and attention.
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlServerStandin

    Public Class Session
        Implements IDisposable

        Private ReadOnly S As Stream
        Private PacketSize As Integer = 4096
        Private Db As SqliteConnection
        Private Catalog As String = "master"
        Private ReadOnly Attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private FmtOnly As Boolean
        Private Browse As Boolean
        Private TxDesc As Long
        Private Shared NextDesc As Long

        Public Sub New(stream As Stream)
            S = stream
        End Sub

        Public Sub Run()
            Do
                Dim type, status As Integer
                Dim msg = ReadMessage(S, type, status)
                If msg Is Nothing Then Return
                If (status And &H8) <> 0 Then FmtOnly = False : Browse = False
                Dim o As New OutBuf()
                Select Case type
                    Case &H12 : Prelogin(o)
                    Case &H10 : Login(msg, o)
                    Case &H1
                        Dim b As New InBuf(msg)
                        b.AllHeaders()
                        RunSql(b.Ucs(b.Left \ 2), Nothing, o, False)
                    Case &H3 : Rpc(msg, o)
                    Case &HE : TransactionRequest(msg, o)
                    Case &H6 : o.Done(&HFD, &H20, 0, 0)
                    Case Else
                        o.ErrorToken(50000, "message type 0x" & type.ToString("X2") & " is not supported")
                        o.Done(&HFD, 2, 0, 0)
                End Select
                SendMessage(S, o.Ms.ToArray(), PacketSize)
            Loop
        End Sub

        ''' <summary>
        ''' The client's prelogin options are ignored and the reply is fixed, with encryption not
        ''' supported, whereas SQL Server negotiates encryption from what the client asks.
        ''' </summary>
        Private Sub Prelogin(o As OutBuf)
            Dim opts = {New Byte() {10, 0, 6, 64, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
            Dim offset = opts.Length * 5 + 1
            For i = 0 To opts.Length - 1
                o.U8(i) : o.U8(offset >> 8) : o.U8(offset And &HFF) : o.U8(0) : o.U8(opts(i).Length)
                offset += opts(i).Length
            Next
            o.U8(&HFF)
            For Each d In opts : o.Raw(d) : Next
        End Sub

        ''' <summary>
        ''' No credentials are read or checked here, unlike SQL Server, which authenticates the
        ''' login.
        ''' </summary>
        Private Sub Login(msg As Byte(), o As OutBuf)
            Dim b As New InBuf(msg)
            Dim size = BitConverter.ToInt32(msg, 8)
            If size >= 512 AndAlso size <= 32767 Then PacketSize = size
            b.Pos = BitConverter.ToUInt16(msg, 68)
            Dim dbName = b.Ucs(BitConverter.ToUInt16(msg, 70))
            If dbName <> "" Then Catalog = dbName
            Try
                Db = New SqliteConnection("Data Source=" & CatalogFile(Catalog))
                Db.Open()
                Exec(Db, "PRAGMA busy_timeout=10000")
            Catch ex As Exception
                o.ErrorToken(4060, "Cannot open database """ & Catalog & """: " & ex.Message)
                o.Done(&HFD, 2, 0, 0)
                Return
            End Try
            o.EnvChangeText(1, Catalog, "master")
            o.EnvChange(7, Col.Collation, New Byte() {})
            o.EnvChangeText(4, PacketSize.ToString(), "4096")
            Dim ack As New OutBuf()
            ack.U8(1) : ack.Raw(New Byte() {&H74, 0, 0, 4}) : ack.BStr("Microsoft SQL Server") : ack.Raw(New Byte() {10, 0, 6, 64})
            o.U8(&HAD) : o.U16(CInt(ack.Ms.Length)) : o.Raw(ack.Ms.ToArray())
            o.Done(&HFD, 0, 0, 0)
        End Sub

        ''' <summary>RPC: sp_executesql (statement, declarations, then the named values).</summary>
        Private Sub Rpc(msg As Byte(), o As OutBuf)
            Dim b As New InBuf(msg)
            b.AllHeaders()
            Dim nameLen = b.U16()
            Dim proc As String
            ' Only procedure id 10 is mapped to sp_executesql; other ids, such as those of
            ' sp_prepare and sp_execute, and any procedure named other than sp_executesql, end in
            ' error 2812, while SQL Server runs them.
            If nameLen = &HFFFF Then proc = If(b.U16() = 10, "sp_executesql", "?") Else proc = b.Ucs(nameLen)
            b.U16()
            Dim sql As String = Nothing
            Dim pars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Dim n = 0
            Try
                While b.Left > 0
                    If b.Data(b.Pos) = &H80 OrElse b.Data(b.Pos) = &HFF Then Exit While
                    Dim pname = b.Ucs(b.U8())
                    b.U8()
                    Dim v = ReadValue(b)
                    If n = 0 Then
                        sql = CStr(v)
                    ElseIf n > 1 Then
                        pars(pname) = v
                    End If
                    n += 1
                End While
            Catch ex As Exception
                o.ErrorToken(50000, ex.Message) : o.U8(&H79) : o.I32(0) : o.Done(&HFE, 2, 0, 0)
                Return
            End Try
            If Not String.Equals(proc, "sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse sql Is Nothing Then
                o.ErrorToken(2812, "Could not find stored procedure '" & proc & "'.") : o.U8(&H79) : o.I32(0) : o.Done(&HFE, 2, 0, 0)
                Return
            End If
            RunSql(sql, pars, o, True)
        End Sub

        Private Sub TransactionRequest(msg As Byte(), o As OutBuf)
            Dim b As New InBuf(msg)
            b.AllHeaders()
            Dim kind = b.U16()
            Try
                ' Kinds other than begin (5), commit (7) and rollback (8), such as a save-point
                ' request, get a plain DONE with no effect, while SQL Server acts on them.
                Select Case kind
                    Case 5
                        Exec(Db, "BEGIN")
                        TxDesc = Threading.Interlocked.Increment(NextDesc)
                        o.EnvChange(8, BitConverter.GetBytes(TxDesc), New Byte() {})
                    Case 7
                        Exec(Db, "COMMIT")
                        o.EnvChange(9, New Byte() {}, BitConverter.GetBytes(TxDesc))
                    Case 8
                        Try
                            Exec(Db, "ROLLBACK")
                        Catch
                        End Try
                        o.EnvChange(10, New Byte() {}, BitConverter.GetBytes(TxDesc))
                End Select
                o.Done(&HFD, 0, 0, 0)
            Catch ex As Exception
                o.ErrorToken(50000, ex.Message)
                o.Done(&HFD, 2, 0, 0)
            End Try
        End Sub

        ''' <summary>"" for the current catalog, "[name]." for another one (attached on first use).</summary>
        Private Function CatalogPrefix(name As String) As String
            If String.Equals(name, Catalog, StringComparison.OrdinalIgnoreCase) Then Return ""
            Dim alias_ = name.ToLowerInvariant()
            If Not Attached.Contains(alias_) Then
                Exec(Db, "ATTACH DATABASE '" & CatalogFile(name).Replace("'", "''") & "' AS [" & alias_ & "]")
                Attached.Add(alias_)
            End If
            Return "[" & alias_ & "]."
        End Function

        ''' <summary>Runs the statements of a batch, writing their results; stops at the first error.</summary>
        Private Sub RunSql(text As String, pars As Dictionary(Of String, Object), o As OutBuf, inProc As Boolean)
            Dim lits As New List(Of String)
            ' SET options given inside sp_executesql end with it, as in SQL Server's procedure scope.
            Dim keepFmt = FmtOnly, keepBrowse = Browse
            Dim errored = False
            ' Any error ends the whole batch and is reported as 50000 or 50001; in SQL Server many
            ' statement errors, a constraint violation among them, end only that statement, and
            ' each error carries its own number.
            Try
                For Each st In TSql.Split(TSql.Mask(text, lits))
                    ' Only FMTONLY and NO_BROWSETABLE take effect; the other recognized SET
                    ' options, NOCOUNT and isolation level among them, are dropped, while SQL
                    ' Server applies them.
                    If st.SetName IsNot Nothing Then
                        If st.SetName = "FMTONLY" Then FmtOnly = st.SetValue = "ON"
                        If st.SetName = "NO_BROWSETABLE" Then Browse = st.SetValue = "ON"
                        Continue For
                    End If
                    RunOne(TSql.Unmask(TSql.Rewrite(st.Text, lits, AddressOf CatalogPrefix), lits), pars, o, inProc)
                Next
            Catch ex As Exception
                o.ErrorToken(If(TypeOf ex Is SqliteException, 50000, 50001), ex.Message)
                errored = True
            End Try
            If inProc Then
                FmtOnly = keepFmt : Browse = keepBrowse
                o.U8(&H79) : o.I32(0)
                o.Done(&HFE, If(errored, 2, 0), 0, 0)
            Else
                o.Done(&HFD, If(errored, 2, 0), 0, 0)
            End If
        End Sub

        Private Sub RunOne(sql As String, pars As Dictionary(Of String, Object), o As OutBuf, inProc As Boolean)
            Dim first = Regex.Match(sql, "^[\s(]*(\w+)").Groups(1).Value.ToUpperInvariant()
            Dim doneTok = If(inProc, &HFF, &HFD)
            Using cmd = Db.CreateCommand()
                cmd.CommandText = sql
                If pars IsNot Nothing Then
                    Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                    For Each m As Match In Regex.Matches(sql, "(?<![@\w])@\w+")
                        If pars.ContainsKey(m.Value) AndAlso seen.Add(m.Value) Then cmd.Parameters.Add(New SqliteParameter(m.Value, pars(m.Value)))
                    Next
                End If
                If first = "SELECT" OrElse first = "WITH" OrElse first = "PRAGMA" OrElse first = "VALUES" Then
                    Using rd = cmd.ExecuteReader()
                        SendResult(rd, o, doneTok)
                    End Using
                ElseIf FmtOnly Then
                    o.Done(doneTok, 1, &HC1, 0)
                Else
                    Dim count = cmd.ExecuteNonQuery()
                    Dim code = 0
                    Select Case first
                        Case "INSERT" : code = &HC3
                        Case "UPDATE" : code = &HC5
                        Case "DELETE" : code = &HC4
                    End Select
                    o.Done(doneTok, If(code = 0, 1, &H11), If(code = 0, &HC1, code), If(code = 0, 0, count))
                End If
            End Using
        End Sub

        ''' <summary>COLMETADATA (typed per declared column types), TABNAME/COLINFO in browse mode, ROWs, DONE.</summary>
        Private Sub SendResult(rd As SqliteDataReader, o As OutBuf, doneTok As Integer)
            Dim n = rd.FieldCount
            Dim cols(n - 1) As Col
            For i = 0 To n - 1
                cols(i) = New Col With {.Name = rd.GetName(i)}
                cols(i).FromDeclared(rd.GetDataTypeName(i))
            Next
            Dim schema As DataTable = If(Browse, rd.GetSchemaTable(), Nothing)
            Dim rows As New List(Of Object())
            If Not FmtOnly Then
                While rd.Read()
                    Dim vals(n - 1) As Object
                    For i = 0 To n - 1
                        vals(i) = rd.GetValue(i)
                    Next
                    rows.Add(vals)
                End While
            End If
            For i = 0 To n - 1
                If Not cols(i).Known Then cols(i).FromValues(rows, i)
            Next
            Dim browseInfo As OutBuf = Nothing
            If schema IsNot Nothing Then browseInfo = BrowseTokens(schema, cols)
            o.U8(&H81) : o.U16(n)
            For Each c In cols : c.WriteMeta(o) : Next
            If browseInfo IsNot Nothing Then o.Raw(browseInfo.Ms.ToArray())
            For Each r In rows
                o.U8(&HD1)
                For i = 0 To n - 1 : cols(i).WriteValue(o, r(i)) : Next
            Next
            o.Done(doneTok, If(FmtOnly, 1, &H11), &HC1, rows.Count)
        End Sub

        ''' <summary>TABNAME and COLINFO (base table, key bit, base column name) for browse mode.</summary>
        Private Function BrowseTokens(schema As DataTable, cols As Col()) As OutBuf
            Dim o As New OutBuf()
            Dim tables As New List(Of String)
            Dim names As New List(Of String)
            For i = 0 To cols.Length - 1
                Dim r = schema.Rows(i)
                Dim table = If(TypeOf r("BaseTableName") Is String, CStr(r("BaseTableName")), "")
                If table = "" Then Continue For
                Dim key = r("BaseCatalogName").ToString() & "." & table
                If Not tables.Contains(key) Then tables.Add(key) : names.Add(table)
                cols(i).TableNo = tables.IndexOf(key) + 1
                cols(i).BaseName = r("BaseColumnName").ToString()
                cols(i).IsKey = TypeOf r("IsKey") Is Boolean AndAlso CBool(r("IsKey"))
            Next
            Dim t As New OutBuf()
            For Each name In names : t.U8(1) : t.UsStr(name) : Next
            o.U8(&HA4) : o.U16(CInt(t.Ms.Length)) : o.Raw(t.Ms.ToArray())
            Dim c As New OutBuf()
            For i = 0 To cols.Length - 1
                Dim col = cols(i)
                Dim status = 0
                If col.TableNo = 0 Then status = 4
                If col.IsKey Then status = status Or 8
                Dim renamed = col.TableNo > 0 AndAlso col.BaseName <> "" AndAlso col.BaseName <> col.Name
                If renamed Then status = status Or &H20
                c.U8(i + 1) : c.U8(col.TableNo) : c.U8(status)
                If renamed Then c.BStr(col.BaseName)
            Next
            o.U8(&HA5) : o.U16(CInt(c.Ms.Length)) : o.Raw(c.Ms.ToArray())
            Return o
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Db IsNot Nothing Then Db.Dispose()
        End Sub
    End Class

End Namespace
