Imports System.Data.SqlClient
Imports System.Data.OleDb

'The start-up module: the globals that F000_StarForm sets from the start-up argument, the shared
'connections, and the routines that every screen calls.
Module M001_StarModule
    Public SqlVerFlag As Boolean            'True: SQL Server (SqlClient); False: Access (Jet OleDb)
    Public DataSourceString As String = ""
    Public PrivomexSourceString As String = ""
    Public QfindSourceString As String = ""
    Public PictureSourceString As String = ""
    Public CompanyName1 As String = ""
    Public UserName As String = ""
    Public AppExeName As String = ""
    Public LanguageID As String = ""
    Public Public_Path As String = ""
    Public DeliveryID As String = ""
    Public TelverelConn As SqlConnection    'the shared SQL Server connection, kept open
    Public OledbConn As OleDbConnection     'the shared Access connection, kept open

    ''' <summary>
    ''' Sets DataSourceString from the settings: for SQL Server a connection string without a
    ''' catalog, for Access the folder of the .mdb files.
    ''' </summary>
    Public Sub SetODBCConn()
        If SqlVerFlag Then
            DataSourceString = My.Settings.SqlServerSource
        Else
            DataSourceString = My.Settings.AccessFolder
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared connection on PrivomexSourceString; False when it cannot be opened.
    ''' </summary>
    Public Function OpenConn() As Boolean
        Try
            If SqlVerFlag Then
                TelverelConn = New SqlConnection(PrivomexSourceString)
                TelverelConn.Open()
            Else
                Dim builder As New OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                OledbConn = New OleDbConnection(builder.ConnectionString)
                OledbConn.Open()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The start-up argument may name the company by its number: the reports then show the
    ''' company's full name from CompanyAccount.
    ''' </summary>
    Public Sub GetCompanyInfo()
        Dim FullName As String = 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", CompanyName1, "'")
        If FullName <> "" Then CompanyName1 = FullName
    End Sub

    Public Function NoNull(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Value.ToString
    End Function

    ''' <summary>
    ''' Fills table TableName of ds from SQL (ds is created when the caller passes Nothing) and
    ''' returns that table. Rows are added to those already there: callers clear old rows
    ''' themselves. An error goes up to the caller, whose Catch shows it.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String, ByRef ds As DataSet, ByVal TableName As String) As DataTable
        If ds Is Nothing Then ds = New DataSet
        If SqlVerFlag = True Then
            Using da As New SqlDataAdapter(SQL, PrivomexSourceString)
                da.Fill(ds, TableName)
            End Using
        Else
            Dim builder As New OleDb.OleDbConnectionStringBuilder
            builder.Provider = "Microsoft.Jet.OLEDB.4.0"
            builder.DataSource = PrivomexSourceString
            Using da As New OleDbDataAdapter(SQL, builder.ConnectionString)
                da.Fill(ds, TableName)
            End Using
        End If
        Return ds.Tables(TableName)
    End Function

    ''' <summary>
    ''' Runs one statement on a connection of its own, outside any transaction. False means it
    ''' failed and the message has been shown.
    ''' </summary>
    Public Function SqlCommandFun(ByVal ST As String) As Boolean
        Try
            If SqlVerFlag = True Then
                Using Conn As New SqlConnection(PrivomexSourceString)
                    Conn.Open()
                    Dim MyCommand As New SqlCommand(ST, Conn)
                    MyCommand.ExecuteNonQuery()
                End Using
            Else
                Dim builder As New OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                Using Conn As New OleDbConnection(builder.ConnectionString)
                    Conn.Open()
                    Dim MyCommand As New OleDbCommand(ST, Conn)
                    MyCommand.ExecuteNonQuery()
                End Using
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The placeholder of the I-th value of a query: SqlClient binds parameters by name, Jet
    ''' OleDb by position to "?".
    ''' </summary>
    Private Function 參數(ByVal I As Integer) As String
        Return If(SqlVerFlag = True, "@P" & I, "?")
    End Function

    ''' <summary>
    ''' Runs SQL on a connection of its own, with Values bound in order to 參數(0), 參數(1)...,
    ''' and returns the rows.
    ''' </summary>
    Private Function 參數查詢(ByVal SQL As String, ByVal ParamArray Values() As Object) As DataTable
        Dim dt As New DataTable
        If SqlVerFlag = True Then
            Using da As New SqlDataAdapter(SQL, PrivomexSourceString)
                For I As Integer = 0 To Values.Length - 1
                    da.SelectCommand.Parameters.AddWithValue(參數(I), Values(I))
                Next
                da.Fill(dt)
            End Using
        Else
            Dim builder As New OleDb.OleDbConnectionStringBuilder
            builder.Provider = "Microsoft.Jet.OLEDB.4.0"
            builder.DataSource = PrivomexSourceString
            Using da As New OleDbDataAdapter(SQL, builder.ConnectionString)
                For I As Integer = 0 To Values.Length - 1
                    da.SelectCommand.Parameters.AddWithValue(參數(I), Values(I))
                Next
                da.Fill(dt)
            End Using
        End If
        Return dt
    End Function

    ''' <summary>
    ''' The next document number of TabName: FirstNo followed by an eight-digit running number,
    ''' one more than the highest number with that prefix (RT00000001, RT00000002, ...), so a new
    ''' number sorts as text after every earlier one. With no prefix there is no automatic
    ''' numbering and it returns "". It reads on a connection of its own, because the callers
    ''' hold a transaction open on the shared one; an error goes up to the caller, which rolls
    ''' its transaction back.
    ''' </summary>
    Public Function 取得新編號(ByVal TabName As String, ByVal IDField As String, ByVal FirstNo As String) As String
        If FirstNo = "" Then Return ""
        Dim dt As DataTable = 參數查詢("SELECT MAX(" & IDField & ") FROM " & TabName & " WHERE " & IDField & " LIKE " & 參數(0), FirstNo & "%")
        Dim LastNo As String = NoNull(dt.Rows(0).Item(0))
        Return FirstNo & Format(Val(Mid(LastNo, Len(FirstNo) + 1)) + 1, "00000000")
    End Function

    ''' <summary>
    ''' True when a row of TabName other than the one whose TsnField is Tsn already holds ID in
    ''' Field. A record not yet saved has Tsn 0, so any row holding the number counts.
    ''' </summary>
    Public Function 編號是否重複(ByVal TabName As String, ByVal Field As String, ByVal TsnField As String, ByVal ID As String, ByVal Tsn As Long) As Boolean
        Dim dt As DataTable = 參數查詢("SELECT COUNT(*) FROM " & TabName & " WHERE " & Field & " = " & 參數(0) & " AND " & TsnField & " <> " & 參數(1), ID, Tsn)
        Return Val(NoNull(dt.Rows(0).Item(0))) > 0
    End Function

    ''' <summary>
    ''' The same check in the order F041 calls it: the number, the field, the table, the row's Tsn.
    ''' </summary>
    Public Function 編號是否重複(ByVal ID As String, ByVal Field As String, ByVal TabName As String, ByVal Tsn As Long) As Boolean
        Return 編號是否重複(TabName, Field, "Tsn", ID, Tsn)
    End Function

    ''' <summary>
    ''' True when UserName holds right RightName in the program, found in UserRights under the
    ''' program's name or its simplified-Chinese name. With ShowMessage the user is told when not.
    ''' </summary>
    Public Function GetUserAdmission(ByVal ProgramName As String, ByVal ProgramNameS As String, ByVal RightName As String, ByVal ShowMessage As Boolean) As Boolean
        Try
            Dim dt As DataTable = 參數查詢("SELECT COUNT(*) FROM UserRights WHERE UserName = " & 參數(0) & " AND (ProgramName = " & 參數(1) & " OR ProgramName = " & 參數(2) & ") AND RightName = " & 參數(3), UserName, ProgramName, ProgramNameS, RightName)
            If Val(NoNull(dt.Rows(0).Item(0))) > 0 Then Return True
            If ShowMessage Then MsgBox("您沒有「" & ProgramName & "」的「" & RightName & "」權限。")
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rounds Value to Digits places. Mode is the rule for a half, as Math.Round numbers it:
    ''' 0 rounds a half to the even digit (2.5 gives 2, 3.5 gives 4); the line amounts and
    ''' differences use it, so that over many lines the halves do not all go one way.
    ''' 1 rounds a half away from zero (2.5 gives 3, -2.5 gives -3), the usual commercial
    ''' rounding; the tax amounts and percentages use it.
    ''' The value goes through Decimal, so a half stored as a binary fraction (1.005) is still
    ''' rounded as a half.
    ''' </summary>
    Public Function RoundA(ByVal Value As Double, ByVal Digits As Integer, ByVal Mode As Integer) As Double
        Return Math.Round(CDec(Value), Digits, CType(Mode, MidpointRounding))
    End Function

    ''' <summary>
    ''' Fills List (a ListBox or ComboBox) with the names of the employees of Department, or of
    ''' all employees when Department is "", clearing it first.
    ''' </summary>
    Public Sub 載入員工資料(ByVal List As Object, ByVal Department As String)
        Try
            List.Items.Clear()
            Dim dt As DataTable
            If Department = "" Then
                dt = 參數查詢("SELECT EL17A2 FROM EL17A ORDER BY EL17A0")
            Else
                dt = 參數查詢("SELECT EL17A2 FROM EL17A WHERE 部門 = " & 參數(0) & " ORDER BY EL17A0", Department)
            End If
            For Each Row As DataRow In dt.Rows
                List.Items.Add(NoNull(Row.Item("EL17A2")))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The stored number of an invoice kind, in the order F002 offers them; 0 for any other text.
    ''' </summary>
    Public Function 發票狀況ToInt(ByVal Str As String) As Integer
        Select Case Str.Trim
            Case "隨貨附發票"
                Return 1
            Case "月結開發票"
                Return 2
            Case "隨訂單開發票"
                Return 3
            Case "不開發票"
                Return 4
            Case "自訂發票"
                Return 5
            Case Else
                Return 0
        End Select
    End Function

    'F010_產品盤點調整
    ''' <summary>
    ''' The product's stock (D005_ProductManager.StockSurplusQuantity); 0 when it has none.
    ''' </summary>
    Public Function Get產品庫存餘額(ByVal ProductNo As String) As Double
        Return Val(取得單一值("D005_ProductManager", "ProductNo", "StockSurplusQuantity", ProductNo, "'"))
    End Function

    'F011_獎金管理系統
    ''' <summary>
    ''' The names (EL17A2) of the employees of a department.
    ''' </summary>
    Public Function 載入員工名單Table(ByVal Department As String) As DataTable
        Return 參數查詢("SELECT EL17A2 FROM EL17A WHERE 部門 = " & 參數(0), Department)
    End Function

    'F006_日記帳報表, F007_分類帳報表, F008_損益表
    ''' <summary>
    ''' The year of the first voucher dated up to the end of Year, the year the books start from;
    ''' 0 when there is none (F007 then sums the opening balances from 1999/01/01).
    ''' </summary>
    Public Function 取得查詢起始年度(ByVal Year As Integer) As Integer
        Return Val(NoNull(參數查詢("Select Min(SubpoenaDate) From D004_Subpoena_Main Where (SubpoenaDate <= " & 參數(0) & ")", Year * 10000 + 1231).Rows(0).Item(0))) \ 10000
    End Function

    Public Function 取得前一天(ByVal D As Date) As Date
        Return DateAdd(DateInterval.Day, -1, D)
    End Function

    ''' <summary>
    ''' The sum of the Borrow side (借 or 貸) of the voucher lines from D1 to D2 whose subject code
    ''' starts with SubjectCode ("4" gives all of class 4). Year is not used: no closing balances
    ''' are kept, so the sum starts at D1.
    ''' </summary>
    Public Function 取得科目合計(ByVal Borrow As String, ByVal SubjectCode As String, ByVal D1 As Date, ByVal D2 As Date, ByVal Year As Integer) As Decimal
        Return Val(NoNull(參數查詢("Select Sum(Amount) From D004_Subpoena_Main, D004_Subpoena_Details Where (D004_Subpoena_Main.SubpoenaNo = D004_Subpoena_Details.SubpoenaNo) And (SubpoenaDate >= " & 參數(0) & ") And (SubpoenaDate <= " & 參數(1) & ") And (Borrow = " & 參數(2) & ") And (SubjectCode Like " & 參數(3) & ")",
                                   Val(Format(D1, "yyyyMMdd")), Val(Format(D2, "yyyyMMdd")), Borrow, SubjectCode & "%").Rows(0).Item(0)))
    End Function

    ''' <summary>
    ''' The sum of the Borrow side (借 or 貸) of one account's voucher lines from D1 to D2
    ''' (yyyyMMdd numbers).
    ''' </summary>
    Public Function 取得科目借貸加總(ByVal Borrow As String, ByVal AccountCode As String, ByVal D1 As Long, ByVal D2 As Long) As Decimal
        Return Val(NoNull(參數查詢("Select Sum(Amount) From D004_Subpoena_Main, D004_Subpoena_Details Where (D004_Subpoena_Main.SubpoenaNo = D004_Subpoena_Details.SubpoenaNo) And (SubpoenaDate >= " & 參數(0) & ") And (SubpoenaDate <= " & 參數(1) & ") And (Borrow = " & 參數(2) & ") And (SubjectCode = " & 參數(3) & ")",
                                   D1, D2, Borrow, AccountCode).Rows(0).Item(0)))
    End Function

    'F004_新增留言
    ''' <summary>Fills the combo with the departments of the employees (EL17A.部門).</summary>
    Public Sub 載入部門清單(ByVal Combox As ComboBox)
        載入單一欄位清單(Combox, "EL17A", "部門")
    End Sub

    'F083_應收帳款查詢
    ''' <summary>Fills the combo with the customers' short names (EL12.EL121), the names sales store in 客戶.</summary>
    Public Sub LoadCustomNameToCombox(ByVal Combox As ComboBox)
        載入單一欄位清單(Combox, "EL12", "EL121")
    End Sub

    'F002_銷貨退回管理
    ''' <summary>The salesperson (EL12.業務) of the customer with that short name; "" when none.</summary>
    Public Function 取得業務名稱(ByVal CustomerName As String) As String
        Return 取得單一值("EL12", "EL121", "業務", CustomerName, "'")
    End Function

    ''' <summary>Fills the combo with the delivery-note numbers (銷貨管理主表.單據編號).</summary>
    Public Sub 載入銷貨單號清單(ByVal Combox As ComboBox)
        載入單一欄位清單(Combox, "銷貨管理主表", "單據編號")
    End Sub

    'F041_銷項發票管理, F081_油單式發票列印設定
    ''' <summary>
    ''' The stored value of option Name (系統選項設定), or Def when none is stored. N is 0 at every
    ''' call and says nothing the code shows.
    ''' </summary>
    Public Function GetLongSet(ByVal Name As String, ByVal Def As String, ByVal N As Integer) As String
        Return 公用程序.取得系統選項設定(Name, Def)
    End Function

    ''' <summary>
    ''' Stores Value under option Name in 系統選項設定: the row is updated, or added when there is none.
    ''' N is 0 at every call, as for GetLongSet.
    ''' </summary>
    Public Sub 寫入系統選項設定記錄(ByVal Name As String, ByVal Value As String, ByVal N As Integer)
        Dim Conn As Object = Nothing
        If OpenConn1(Conn) = False Then Exit Sub
        Try
            Dim Cmd As Object = Conn.CreateCommand
            Cmd.CommandText = "UPDATE 系統選項設定 SET 值=@Value WHERE 名稱=@Name"
            Cmd.Parameters.AddWithValue("@Value", Value)
            Cmd.Parameters.AddWithValue("@Name", Name)
            If Cmd.ExecuteNonQuery = 0 Then
                Cmd.CommandText = "INSERT INTO 系統選項設定 (值, 名稱) VALUES (@Value, @Name)"
                Cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new connection of the kind in use (SQL Server, or the Access file) into Conn; False,
    ''' with the message shown, when it cannot be opened. The caller closes it.
    ''' </summary>
    Public Function OpenConn1(ByRef Conn As Object) As Boolean
        Try
            If SqlVerFlag Then
                Conn = New SqlConnection(PrivomexSourceString)
            Else
                Dim builder As New OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                Conn = New OleDbConnection(builder.ConnectionString)
            End If
            Conn.Open()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>yyyyMMdd, as InvoiceDate is kept, to a date: "20240315" gives 15 March 2024.</summary>
    Public Function 長整數轉日期(ByVal yyyyMMdd As String) As Date
        Return New Date(Val(Left(yyyyMMdd, 4)), Val(Mid(yyyyMMdd, 5, 2)), Val(Mid(yyyyMMdd, 7, 2)))
    End Function

    ''' <summary>
    ''' The remark of an invoice line made from a delivery line: the part number and the order number
    ''' of its print job (D002_LabelWorkMain), "" when the job is not found.
    ''' </summary>
    Public Function 取得料號訂單號(ByVal 印件編號 As String) As String
        Dim Conn As Object = Nothing
        If OpenConn1(Conn) = False Then Return ""
        Try
            Dim Cmd As Object = Conn.CreateCommand
            Cmd.CommandText = "SELECT PartNo, OrderNo FROM D002_LabelWorkMain WHERE LabNo=@LabNo"
            Cmd.Parameters.AddWithValue("@LabNo", 印件編號)
            Dim Reader As Object = Cmd.ExecuteReader
            If Reader.Read Then Return Trim(NoNull(Reader("PartNo")) & " " & NoNull(Reader("OrderNo")))
            Return ""
        Finally
            Conn.Close()
        End Try
    End Function

    ''' <summary>Fills the combo with the units the delivery-note lines use (銷貨管理明細.單位).</summary>
    Public Sub ReadUnit(ByVal Combo As ComboBox)
        載入單一欄位清單(Combo, "銷貨管理明細", "單位")
    End Sub
End Module
