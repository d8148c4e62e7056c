' Database access for the program, switching between SQL Server and a Jet OLE DB Access file by
' the global SqlVerFlag and PrivomexSourceString. 取得單一值 runs a parameterised single-value lookup.
' GetFieldValue reads a field by Tsn through SA000_設定連線, which returns an open reader and hands
' its connection back through a ByRef argument. SqlCommandFun交易 runs a statement inside a
' caller-owned transaction. Errors are shown with MsgBox and turned into an empty, Nothing or
' False result instead of being thrown.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization
Module 資料庫操作
    Public Function 取得單一值(ByVal TabName As String, ByVal FindField As String, ByVal ReturnField As String, ByVal FindStr As String, ByVal IT As String) As String
        'IT 為值型態，數字為空白，文字為',日期為# 
        '----
        Dim result As String = ""
        ' SqlClient binds the named @FindStr, while OleDb binds "?" by position, so the marker
        ' must match the provider.
        Dim Marker As String = If(SqlVerFlag = True, "@FindStr", "?")
        Dim Asking As String = "Select TOP 1 " & ReturnField & " FROM " & TabName & " Where (" & FindField & " = " & Marker & " )"

        Try
            Dim FindValue As Object
            ' IT picks the parameter type: "#" parses a date and "" parses a Decimal, both with
            ' the invariant culture, so "12.5" becomes 12.5 whatever the machine's locale. Any
            ' other IT passes the text unchanged, and a parse failure goes to the Catch and
            ' returns "".
            Select Case IT
                Case "#"
                    FindValue = Date.Parse(FindStr, CultureInfo.InvariantCulture)
                Case ""
                    FindValue = Decimal.Parse(FindStr, NumberStyles.Float, CultureInfo.InvariantCulture)
                Case Else
                    FindValue = FindStr
            End Select

            If SqlVerFlag = True Then
                Using Conn As New SqlConnection(PrivomexSourceString)
                    Conn.Open()

                    Dim MyCommand As New SqlClient.SqlCommand(Asking, Conn)
                    MyCommand.Parameters.AddWithValue("@FindStr", FindValue)
                    MyCommand.ExecuteNonQuery()

                    Dim dr As SqlClient.SqlDataReader = MyCommand.ExecuteReader()

                    ' Because of TOP 1, at most one row is read, and without a matching row the
                    ' result is "".
                    If dr.Read = True Then
                        result = NoNull(dr.Item(ReturnField))
                    Else
                        result = ""
                    End If
                    Conn.Close()
                    dr = Nothing
                End Using
            Else 'LoadBase是屬於Access資料庫
                Dim builder As New OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                ' For Access, PrivomexSourceString is the database file path rather than a full
                ' connection string.
                builder.DataSource = PrivomexSourceString
                Using Conn As New OleDbConnection(builder.ConnectionString)
                    Conn.Open()
                    Dim MyCommand As New OleDbCommand(Asking, Conn)
                    MyCommand.Parameters.AddWithValue("?", FindValue)
                    MyCommand.ExecuteNonQuery()

                    Dim dr As OleDb.OleDbDataReader = MyCommand.ExecuteReader

                    If dr.Read = True Then
                        result = NoNull(dr.Item(ReturnField))
                    Else
                        result = ""
                    End If
                    Conn.Close()
                    dr = Nothing
                End Using
            End If
            取得單一值 = result
        Catch ex As Exception
            MsgBox(ex.Message)
            取得單一值 = ""

        End Try
    End Function

    ''' <summary>
    ''' Reads one field of the row whose Tsn equals TsIndex. It returns "" when no row exists or the
    ''' field is null, and Nothing after an error.
    ''' </summary>
    Public Function GetFieldValue(ByVal TabName As String, ByVal FieldName As String, ByVal TsIndex As Long) As String
        ' TsIndex is a Long, so the Tsn condition is a plain number in the SQL text.
        Dim sql As String = "Select " & FieldName & " From " & TabName & " Where Tsn =" & TsIndex
        Dim com As Object = Nothing
        Dim da As Object = Nothing
        Try
            ' The second argument receives the opened connection, not a command, and the Finally
            ' block closes it after the reader.
            da = SA000_設定連線(sql, com) '因為八位數有機會三秒就塞爆，所以，改用存取，讀完動作緒關掉
            If da.read Then
                Return NoNull(da(FieldName))
            Else
                Return ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        Finally
            If da IsNot Nothing Then da.close()
            If com IsNot Nothing Then com.close()
        End Try
    End Function

    ''' <summary>
    ''' Returns an open data reader for query A and passes the opened connection out through conn.
    ''' The caller must read, then close both the reader and the connection, since neither is closed
    ''' here. On an error it shows the message and returns Nothing.
    ''' </summary>
    Public Function SA000_設定連線(ByVal A As String, ByRef conn As Object) As Object
        Try
            Dim com As Object
            Dim da As Object

            If SqlVerFlag = True Then
                conn = New SqlConnection(PrivomexSourceString)
                conn.Open()

                com = New SqlCommand(A, conn)
                com.ExecuteNonQuery()
                da = com.ExecuteReader
            Else
                Dim builder As New OleDb.OleDbConnectionStringBuilder '字首
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                conn = New OleDbConnection(builder.ConnectionString)
                conn.Open()

                com = New OleDbCommand(A, conn)
                com.ExecuteNonQuery()
                da = com.ExecuteReader
            End If
            ' Dropping the command reference leaves the connection open, which the returned reader
            ' still needs.
            com = Nothing
            SA000_設定連線 = da
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Runs ST on the caller's open connection inside its transaction and discards any scalar
    ''' result. True means the statement ran, and committing, or rolling back after a False, is left
    ''' to the caller.
    ''' </summary>
    Public Function SqlCommandFun交易(ByVal ST As String, ByRef Conn As Object, ByRef Transaction As Object) As Boolean
        '交易程序
        Dim myCommand As SqlClient.SqlCommand
        Dim myOleCommand As OleDb.OleDbCommand

        ' Conn and Transaction must both come from the provider SqlVerFlag selects, because they
        ' are assigned to a provider-specific command.
        If SqlVerFlag = True Then
            Try
                myCommand = New SqlClient.SqlCommand
                With myCommand
                    .Connection = Conn
                    .CommandType = CommandType.Text
                    .CommandText = ST
                    .Transaction = Transaction
                    .ExecuteScalar()
                    .Dispose()
                End With
                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        Else
            Try
                myOleCommand = New OleDb.OleDbCommand
                With myOleCommand
                    .Connection = Conn
                    .CommandType = CommandType.Text
                    .Transaction = Transaction
                    .CommandText = ST
                    .ExecuteScalar()
                    .Dispose()
                End With
                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        End If
    End Function

End Module
