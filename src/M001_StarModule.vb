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
        Combo.Items.Clear()
        Dim Conn As Object = Nothing
        Dim Reader As Object = SA000_設定連線("SELECT DISTINCT 單位 FROM 銷貨管理明細 WHERE 單位 IS NOT NULL ORDER BY 單位", Conn)
        If Reader Is Nothing Then Exit Sub
        Do While Reader.Read
            Combo.Items.Add(NoNull(Reader("單位")))
        Loop
        Reader.Close()
        Conn.Close()
    End Sub
End Module
