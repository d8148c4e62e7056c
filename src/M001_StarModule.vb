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

    'F002_銷貨退回管理
    ''' <summary>
    ''' Fills the combo with the customers' short names (EL12.EL121) that start with Filter; "" lists all.
    ''' </summary>
    Public Sub LoadFactoryNameToComboxa(ByVal Combo As ComboBox, ByVal Filter As String)
        Combo.Items.Clear()
        Using Cmd As New SqlCommand("SELECT EL121 FROM EL12 WHERE EL121 LIKE @Filter ORDER BY EL121", TelverelConn)
            Cmd.Parameters.AddWithValue("@Filter", Filter & "%")
            Using Reader As SqlDataReader = Cmd.ExecuteReader
                Do While Reader.Read
                    Combo.Items.Add(NoNull(Reader("EL121")))
                Loop
            End Using
        End Using
    End Sub

    ''' <summary>The salesperson (EL12.業務) of the customer with that short name; "" when none.</summary>
    Public Function 取得業務名稱(ByVal CustomerName As String) As String
        Using Cmd As New SqlCommand("SELECT 業務 FROM EL12 WHERE EL121=@Name", TelverelConn)
            Cmd.Parameters.AddWithValue("@Name", CustomerName)
            Return NoNull(Cmd.ExecuteScalar)
        End Using
    End Function

    ''' <summary>Fills the combo with the delivery-note numbers (銷貨管理主表.單據編號), newest first.</summary>
    Public Sub 載入銷貨單號清單(ByVal Combo As ComboBox)
        Combo.Items.Clear()
        Using Cmd As New SqlCommand("SELECT 單據編號 FROM 銷貨管理主表 ORDER BY 單據編號 DESC", TelverelConn)
            Using Reader As SqlDataReader = Cmd.ExecuteReader
                Do While Reader.Read
                    Combo.Items.Add(NoNull(Reader("單據編號")))
                Loop
            End Using
        End Using
    End Sub
End Module
