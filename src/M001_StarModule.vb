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

    'F006_日記帳報表, F007_分類帳報表, F008_損益表 (issue 6)
    ''' <summary>
    ''' The year of the first voucher dated up to the end of Year, the year the books start from;
    ''' 0 when there is none (F007 then sums the opening balances from 1999/01/01).
    ''' </summary>
    Public Function 取得查詢起始年度(ByVal Year As Integer) As Integer
        If SqlVerFlag Then
            Using Cn As New SqlConnection(PrivomexSourceString)
                Cn.Open()
                Dim Com As New SqlCommand("Select Min(SubpoenaDate) From D004_Subpoena_Main Where (SubpoenaDate <= @D2)", Cn)
                Com.Parameters.AddWithValue("@D2", Year * 10000 + 1231)
                Return Val(NoNull(Com.ExecuteScalar)) \ 10000
            End Using
        End If
        Return 0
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
        If SqlVerFlag Then
            Using Cn As New SqlConnection(PrivomexSourceString)
                Cn.Open()
                Dim Com As New SqlCommand("Select Sum(Amount) From D004_Subpoena_Main, D004_Subpoena_Details Where (D004_Subpoena_Main.SubpoenaNo = D004_Subpoena_Details.SubpoenaNo) And (SubpoenaDate >= @D1) And (SubpoenaDate <= @D2) And (Borrow = @Borrow) And (SubjectCode Like @SubjectCode)", Cn)
                Com.Parameters.AddWithValue("@D1", Val(Format(D1, "yyyyMMdd")))
                Com.Parameters.AddWithValue("@D2", Val(Format(D2, "yyyyMMdd")))
                Com.Parameters.AddWithValue("@Borrow", Borrow)
                Com.Parameters.AddWithValue("@SubjectCode", SubjectCode & "%")
                Return Val(NoNull(Com.ExecuteScalar))
            End Using
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The sum of the Borrow side (借 or 貸) of one account's voucher lines from D1 to D2
    ''' (yyyyMMdd numbers).
    ''' </summary>
    Public Function 取得科目借貸加總(ByVal Borrow As String, ByVal AccountCode As String, ByVal D1 As Long, ByVal D2 As Long) As Decimal
        If SqlVerFlag Then
            Using Cn As New SqlConnection(PrivomexSourceString)
                Cn.Open()
                Dim Com As New SqlCommand("Select Sum(Amount) From D004_Subpoena_Main, D004_Subpoena_Details Where (D004_Subpoena_Main.SubpoenaNo = D004_Subpoena_Details.SubpoenaNo) And (SubpoenaDate >= @D1) And (SubpoenaDate <= @D2) And (Borrow = @Borrow) And (SubjectCode = @SubjectCode)", Cn)
                Com.Parameters.AddWithValue("@D1", D1)
                Com.Parameters.AddWithValue("@D2", D2)
                Com.Parameters.AddWithValue("@Borrow", Borrow)
                Com.Parameters.AddWithValue("@SubjectCode", AccountCode)
                Return Val(NoNull(Com.ExecuteScalar))
            End Using
        End If
        Return 0
    End Function
End Module
