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
        Dim Dt As New DataTable
        If SqlVerFlag Then
            Using da As New SqlDataAdapter("SELECT EL17A2 FROM EL17A WHERE 部門 = @Department", PrivomexSourceString)
                da.SelectCommand.Parameters.AddWithValue("@Department", Department)
                da.Fill(Dt)
            End Using
        Else
            Dim builder As New OleDb.OleDbConnectionStringBuilder
            builder.Provider = "Microsoft.Jet.OLEDB.4.0"
            builder.DataSource = PrivomexSourceString
            Using da As New OleDbDataAdapter("SELECT EL17A2 FROM EL17A WHERE 部門 = ?", builder.ConnectionString)
                da.SelectCommand.Parameters.AddWithValue("@Department", Department)
                da.Fill(Dt)
            End Using
        End If
        Return Dt
    End Function
End Module
