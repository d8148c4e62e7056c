' Stands in for SQL Server: splits T-SQL batches into statements and rewrites the T-SQL forms the program
' uses (TOP n, isnull, N'..', CONVERT, X.dbo.T, CREATE TABLE) into SQLite's.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SqlServerStandin

    Public Module TSql
        Private Const Mark As Char = ChrW(1)
        Private Const Opt As RegexOptions = RegexOptions.IgnoreCase

        ''' <summary>Replaces each '...' literal by a numbered placeholder, so rewrites never touch literal text.</summary>
        Public Function Mask(sql As String, lits As List(Of String)) As String
            Dim sb As New StringBuilder()
            Dim i = 0
            While i < sql.Length
                Dim c = sql(i)
                If c = "'"c Then
                    Dim j = i + 1
                    Do While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then j += 2 : Continue Do
                            Exit Do
                        End If
                        j += 1
                    Loop
                    lits.Add(sql.Substring(i, Math.Min(j + 1, sql.Length) - i))
                    sb.Append(Mark).Append(lits.Count - 1).Append(Mark)
                    i = j + 1
                ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                    Dim j = sql.IndexOf(vbLf, i)
                    i = If(j < 0, sql.Length, j)
                ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                    Dim j = sql.IndexOf("*/", i + 2)
                    i = If(j < 0, sql.Length, j + 2)
                    sb.Append(" "c)
                Else
                    sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

        Public Function Unmask(s As String, lits As List(Of String)) As String
            Return Regex.Replace(s, Mark & "(\d+)" & Mark, Function(m) lits(CInt(m.Groups(1).Value)))
        End Function

        Private ReadOnly SetOptions As New Regex("\bSET\s+(FMTONLY|NO_BROWSETABLE|NOCOUNT|ANSI_\w+|QUOTED_IDENTIFIER|TEXTSIZE|" &
            "TRANSACTION\s+ISOLATION\s+LEVEL\s+(?:READ\s+\w+|REPEATABLE\s+READ|SNAPSHOT|SERIALIZABLE)|IMPLICIT_TRANSACTIONS|ARITHABORT|" &
            "CONCAT_NULL_YIELDS_NULL|NUMERIC_ROUNDABORT|DATEFORMAT|DATEFIRST|LANGUAGE|XACT_ABORT|ROWCOUNT|LOCK_TIMEOUT|" &
            "DEADLOCK_PRIORITY|CURSOR_CLOSE_ON_COMMIT|IDENTITY_INSERT\s+\S+)\s+(?!=)([^\s;]*)", Opt)

        ''' <summary>One statement of a batch: SQL text (masked) or a SET option.</summary>
        Public Class Stmt
            Public Text As String
            Public SetName As String
            Public SetValue As String
        End Class

        ''' <summary>Splits a masked batch at semicolons and around SET option statements.</summary>
        Public Function Split(masked As String) As List(Of Stmt)
            Dim list As New List(Of Stmt)
            ' Statements are parted only at semicolons and SET options; T-SQL needs no semicolons,
            ' so two statements written without one reach SQLite as a single text.
            For Each piece In masked.Split(";"c)
                Dim pos = 0
                For Each m As Match In SetOptions.Matches(piece)
                    AddText(list, piece.Substring(pos, m.Index - pos))
                    list.Add(New Stmt With {.SetName = Regex.Replace(m.Groups(1).Value.ToUpperInvariant(), "\s+", " "),
                                            .SetValue = m.Groups(2).Value.ToUpperInvariant()})
                    pos = m.Index + m.Length
                Next
                AddText(list, piece.Substring(pos))
            Next
            Return list
        End Function

        Private Sub AddText(list As List(Of Stmt), t As String)
            If t.Trim() <> "" Then list.Add(New Stmt With {.Text = t.Trim()})
        End Sub

        ''' <summary>Rewrites one masked statement for SQLite. catalogPrefix maps a catalog name to "" (the current
        ''' one) or "[name]." (an attached one).</summary>
        Public Function Rewrite(s As String, lits As List(Of String), catalogPrefix As Func(Of String, String)) As String
            ' N'..' literals
            s = Regex.Replace(s, "(?<![\w@#$])N(?=" & Mark & ")", "", Opt)
            s = Regex.Replace(s, "\bisnull\s*\(", "ifnull(", Opt)
            ' getdate() becomes local-time text to the second, without the milliseconds of SQL
            ' Server's datetime value.
            s = Regex.Replace(s, "\bgetdate\s*\(\s*\)", "strftime('%Y/%m/%d %H:%M:%S','now','localtime')", Opt)
            s = RewriteConvert(s, lits)
            ' X.dbo.T and dbo.T
            If catalogPrefix IsNot Nothing Then
                s = Regex.Replace(s, "(?<![\w.\]])\[?(\w+)\]?\s*\.\s*\[?dbo\]?\s*\.\s*", Function(m) catalogPrefix(m.Groups(1).Value), Opt)
            End If
            s = Regex.Replace(s, "(?<![\w.\]])\[?dbo\]?\s*\.\s*(?=[\[\w])", "", Opt)
            ' SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n
            Dim t = Regex.Match(s, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?\s*", Opt)
            If t.Success Then s = t.Groups(1).Value & s.Substring(t.Length) & " LIMIT " & t.Groups(2).Value
            Return s
        End Function

        ''' <summary>CONVERT(DATETIME, '&lt;text&gt;', n) -> the text as yyyy/MM/dd HH:mm:ss;
        ''' CONVERT(NCHAR(8), &lt;datetime&gt;, 112) -> yyyyMMdd text; other CONVERTs -> CAST.</summary>
        Private Function RewriteConvert(s As String, lits As List(Of String)) As String
            Do
                Dim m = Regex.Match(s, "\bCONVERT\s*\(", Opt)
                If Not m.Success Then Return s
                Dim start = m.Index + m.Length
                Dim depth = 1, i = start
                Dim args As New List(Of String)
                Dim argStart = start
                While i < s.Length AndAlso depth > 0
                    Dim c = s(i)
                    If c = "("c Then depth += 1
                    If c = ")"c Then depth -= 1
                    If (c = ","c AndAlso depth = 1) OrElse depth = 0 Then
                        args.Add(s.Substring(argStart, i - argStart).Trim())
                        argStart = i + 1
                    End If
                    i += 1
                End While
                Dim type = If(args.Count > 0, args(0).ToLowerInvariant().Replace(" ", ""), "")
                Dim value = If(args.Count > 1, args(1), "NULL")
                Dim style = If(args.Count > 2, args(2), "")
                Dim repl As String
                ' The style argument is ignored for dates: a literal is parsed by Col.ParseDate
                ' whatever style SQL Server would apply, and a non-literal value passes through as
                ' it is.
                If type.Contains("date") Then
                    Dim lm = Regex.Match(value, "^" & Mark & "(\d+)" & Mark & "$")
                    If lm.Success Then
                        Dim n = CInt(lm.Groups(1).Value)
                        Dim text = lits(n).Substring(1, lits(n).Length - 2).Replace("''", "'")
                        Try
                            lits(n) = "'" & Col.ParseDate(text).ToString(Col.DateFormat, CultureInfo.InvariantCulture) & "'"
                        Catch
                        End Try
                    End If
                    repl = value
                ElseIf type.Contains("char") AndAlso style = "112" Then
                    repl = "replace(substr(" & value & ",1,10),'/','')"
                ElseIf type.Contains("char") Then
                    ' A length such as NCHAR(3) is dropped, so the text is not cut to that length
                    ' as in SQL Server, and char styles other than 112 are ignored.
                    repl = "CAST(" & value & " AS TEXT)"
                ElseIf type.Contains("int") Then
                    repl = "CAST(" & value & " AS INTEGER)"
                Else
                    repl = "CAST(" & value & " AS REAL)"
                End If
                s = s.Substring(0, m.Index) & repl & s.Substring(i)
            Loop
        End Function

        ' ---------------------------------------------------------------- schema scripts

        ''' <summary>Translates a T-SQL schema script (CREATE TABLE, CREATE INDEX, INSERT…) into SQLite statements.</summary>
        Public Function TranslateScript(script As String) As List(Of String)
            Dim lits As New List(Of String)
            Dim masked = Mask(script, lits)
            masked = Regex.Replace(masked, "^\s*GO\s*$", ";", Opt Or RegexOptions.Multiline)
            ' a statement also starts at each top-level CREATE / INSERT / ALTER / IF / USE / SET / PRINT / DROP
            Dim chunks As New List(Of String)
            For Each piece In masked.Split(";"c)
                Dim depth = 0, last = 0
                For Each m As Match In Regex.Matches(piece, "\(|\)|\b(?:CREATE|INSERT|ALTER|IF|USE|PRINT|DROP|EXEC)\b", Opt)
                    If m.Value = "(" Then
                        depth += 1
                    ElseIf m.Value = ")" Then
                        depth -= 1
                    ElseIf depth = 0 AndAlso m.Index > last Then
                        chunks.Add(piece.Substring(last, m.Index - last))
                        last = m.Index
                    End If
                Next
                chunks.Add(piece.Substring(last))
            Next
            ' defaults and primary keys added by ALTER TABLE
            Dim defaults As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim alterPk As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each c In chunks
                Dim d = Regex.Match(c, "^\s*ALTER\s+TABLE\s+(\S+)\s+(?:WITH\s+\w+\s+)?ADD\s+(?:CONSTRAINT\s+\S+\s+)?DEFAULT\s+(.+?)\s+FOR\s+(\S+)\s*$", Opt Or RegexOptions.Singleline)
                If d.Success Then defaults(Bare(d.Groups(1).Value) & "." & Bare(d.Groups(3).Value)) = d.Groups(2).Value
                Dim p = Regex.Match(c, "^\s*ALTER\s+TABLE\s+(\S+)\s+(?:WITH\s+\w+\s+)?ADD\s+(?:CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*(?:CLUSTERED|NONCLUSTERED)?\s*\(([^)]*)\)", Opt)
                If p.Success Then alterPk(Bare(p.Groups(1).Value)) = p.Groups(2).Value
            Next
            Dim result As New List(Of String)
            For Each c In chunks
                Dim t = c.Trim()
                ' Only CREATE TABLE, CREATE INDEX, INSERT, UPDATE and DELETE chunks are kept;
                ' ALTER TABLE serves only for defaults and primary keys, and IF, DROP, EXEC, USE,
                ' PRINT and other CREATE forms are dropped, unlike SQL Server, which runs them.
                If Regex.IsMatch(t, "^CREATE\s+TABLE\b", Opt) Then
                    result.AddRange(CreateTable(t, lits, defaults, alterPk))
                ElseIf Regex.IsMatch(t, "^CREATE\s+(UNIQUE\s+)?(CLUSTERED\s+|NONCLUSTERED\s+)?INDEX\b", Opt) Then
                    t = Regex.Replace(t, "\b(NONCLUSTERED|CLUSTERED)\b", "", Opt)
                    t = Regex.Replace(t, "\)\s*(WITH\s*\(.*)?(ON\s+\[?\w+\]?)?\s*$", ")", Opt Or RegexOptions.Singleline)
                    result.Add(Unmask(Rewrite(t, lits, Nothing), lits))
                ElseIf Regex.IsMatch(t, "^(INSERT|UPDATE|DELETE)\b", Opt) Then
                    result.Add(Unmask(Rewrite(t, lits, Function(x) ""), lits))
                End If
            Next
            Return result
        End Function

        Private Function Bare(name As String) As String
            Dim parts = name.Split("."c)
            Return parts(parts.Length - 1).Trim("["c, "]"c, " "c)
        End Function

        Private Function SplitTop(s As String) As List(Of String)
            Dim list As New List(Of String)
            Dim depth = 0, last = 0
            For i = 0 To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If s(i) = ","c AndAlso depth = 0 Then list.Add(s.Substring(last, i - last)) : last = i + 1
            Next
            list.Add(s.Substring(last))
            Return list
        End Function

        Private Function CreateTable(t As String, lits As List(Of String), defaults As Dictionary(Of String, String),
                                     alterPk As Dictionary(Of String, String)) As List(Of String)
            Dim open = t.IndexOf("("c)
            Dim name = Bare(Regex.Replace(t.Substring(0, open), "^CREATE\s+TABLE\s+", "", Opt).Trim())
            Dim depth = 0, close = open
            For i = open To t.Length - 1
                If t(i) = "("c Then depth += 1
                If t(i) = ")"c Then depth -= 1
                If depth = 0 Then close = i : Exit For
            Next
            Dim items = SplitTop(t.Substring(open + 1, close - open - 1))
            Dim pk As New List(Of String)
            Dim extra As New List(Of String)
            Dim cols As New List(Of String())   ' name, type, rest-of-definition, identity flag
            If alterPk.ContainsKey(name) Then pk.AddRange(ColList(alterPk(name)))
            For Each raw In items
                Dim it = raw.Trim()
                If it = "" Then Continue For
                Dim cons = Regex.Match(it, "^(?:CONSTRAINT\s+\S+\s+)?(PRIMARY\s+KEY|UNIQUE|FOREIGN\s+KEY|CHECK)\b\s*(?:CLUSTERED|NONCLUSTERED)?\s*\(([^)]*)\)", Opt)
                If cons.Success Then
                    ' FOREIGN KEY and CHECK constraints are dropped here, as are inline REFERENCES
                    ' and CHECK clauses, so SQLite enforces neither, while SQL Server does.
                    Dim kind = cons.Groups(1).Value.ToUpperInvariant()
                    If kind.StartsWith("PRIMARY") Then pk.AddRange(ColList(cons.Groups(2).Value))
                    If kind = "UNIQUE" Then extra.Add("UNIQUE (" & String.Join(",", ColList(cons.Groups(2).Value).Select(Function(x) "[" & x & "]")) & ")")
                    Continue For
                End If
                Dim cm = Regex.Match(it, "^(\[[^\]]+\]|[^\s\[]+)\s+\[?(\w+)\]?\s*(\(\s*[\w\s,]+\))?(.*)$", Opt Or RegexOptions.Singleline)
                If Not cm.Success Then Continue For
                Dim cname = cm.Groups(1).Value.Trim("["c, "]"c)
                Dim coltype = cm.Groups(2).Value.ToLowerInvariant() & Regex.Replace(cm.Groups(3).Value, "\s", "").ToLowerInvariant().Replace("(max)", "_max")
                Dim rest = cm.Groups(4).Value
                Dim ident = Regex.IsMatch(rest, "\bIDENTITY\b", Opt)
                Dim def As New StringBuilder()
                If Regex.IsMatch(rest, "\bNOT\s+NULL\b", Opt) Then def.Append(" NOT NULL")
                Dim dm = Regex.Match(rest, "\bDEFAULT\s*(" & Mark & "\d+" & Mark & "|\((?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!))\)|[-\w.]+)", Opt)
                Dim defExpr As String = Nothing
                If dm.Success Then defExpr = dm.Groups(1).Value
                If defaults.ContainsKey(name & "." & cname) Then defExpr = defaults(name & "." & cname)
                If defExpr IsNot Nothing Then def.Append(" DEFAULT (" & Rewrite(defExpr, lits, Nothing) & ")")
                If Regex.IsMatch(rest, "\bPRIMARY\s+KEY\b", Opt) Then pk.Add(cname)
                If Regex.IsMatch(rest, "\bUNIQUE\b", Opt) Then def.Append(" UNIQUE")
                cols.Add({cname, coltype, def.ToString(), If(ident, "1", "")})
            Next
            Dim lines As New List(Of String)
            Dim triggers As New List(Of String)
            Dim rowidKey = pk.Count = 1 AndAlso cols.Any(Function(c) c(3) = "1" AndAlso String.Equals(c(0), pk(0), StringComparison.OrdinalIgnoreCase))
            For Each c In cols
                Dim isText = Regex.IsMatch(c(1), "char|text|sysname", Opt)
                ' Identity values follow the rowid here, so an IDENTITY seed and increment are
                ' ignored, unlike SQL Server.
                If c(3) = "1" AndAlso rowidKey AndAlso String.Equals(c(0), pk(0), StringComparison.OrdinalIgnoreCase) Then
                    lines.Add("[" & c(0) & "] INTEGER PRIMARY KEY")
                ElseIf c(3) = "1" Then
                    lines.Add("[" & c(0) & "] " & Col.Stamp & Regex.Replace(c(1), "\(.*\)", "") & "_identity" & c(2).Replace(" NOT NULL", ""))
                    triggers.Add("CREATE TRIGGER [" & name & "_" & c(0) & "_identity] AFTER INSERT ON [" & name & "] WHEN NEW.[" & c(0) &
                                 "] IS NULL BEGIN UPDATE [" & name & "] SET [" & c(0) & "] = NEW.rowid WHERE rowid = NEW.rowid; END")
                Else
                    lines.Add("[" & c(0) & "] " & Col.Stamp & c(1) & If(isText, " COLLATE NOCASE", "") & c(2))
                End If
            Next
            If pk.Count > 0 AndAlso Not rowidKey Then lines.Add("PRIMARY KEY (" & String.Join(",", pk.Select(Function(x) "[" & x & "]")) & ")")
            lines.AddRange(extra)
            Dim result As New List(Of String)
            result.Add(Unmask("CREATE TABLE [" & name & "] (" & String.Join(", ", lines) & ")", lits))
            result.AddRange(triggers)
            Return result
        End Function

        Private Function ColList(s As String) As List(Of String)
            Return s.Split(","c).Select(Function(x) Regex.Replace(x.Trim(), "\s+(ASC|DESC)$", "", Opt).Trim("["c, "]"c, " "c)).Where(Function(x) x <> "").ToList()
        End Function
    End Module

End Namespace
