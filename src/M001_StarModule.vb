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
End Module
