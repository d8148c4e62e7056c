' Windows Forms screen that shows one header record with its detail rows and a navigation toolbar.
' Load sets the table and key names, builds the adapters, then opens the record with the highest
' key. OpenMdb loads that header row into the "Edit" table of DS, and ReadDetil fills "Details"
' and binds the grid to it. FStatus, MyID and the Allow flags together decide, through SetButtons,
' which toolbar buttons are usable, so SetButtons must run again after any of them changes.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class K001_製版管理系統
    ''' <summary>
    ''' Status code: "0" enables navigation, add, edit, delete and the other record actions; "1" or
    ''' "2" enable only Save and Cancel.
    ''' </summary>
    Dim FStatus As String
    Dim FAllowAddNew As Boolean = True
    Dim FAllowEdit As Boolean = True
    Dim FAllowPrint As Boolean = False
    Dim fFristNoTxt As String
    Dim MyIDFieldName As String
    Dim MyTableName As String
    Dim DetialTableName As String
    Dim DetialIDFieldName As String
    Dim AllowPrint As Boolean
    Dim StartFlage As Boolean
    Dim MyID As String
    Dim AllowEdit As Boolean = True
    Dim FConnection As SqlConnection
    Dim MainDateAdapter As New SqlDataAdapter
    Dim DetilAdapter As New SqlDataAdapter
    Dim MainBuilder As SqlCommandBuilder
    Dim DetilBuilder As SqlCommandBuilder
    Dim ListSqlSTR As String
    Dim FDtEdit As DataTable
    Dim DS As DataSet

    Private Sub K001_製版管理系統_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Status is set before SetButtons so navigation starts enabled; MyID is still Nothing
        ' here, so the record-level buttons stay disabled.
        MyTableStatus = "0"
        SplitContainer1.Panel1Collapsed = True
        SetButtons()

        Panel2.Visible = False
        DGDetails.RowCount = 1
        FristNoTxt = "PS"
        ' These names are concatenated into the SQL of 最後一筆 and OpenMdb, so they must be set
        ' before 最後一筆 runs below.
        MyIDFieldName = "單據編號"
        MyTableName = "獎金管理主表"
        MyConnection = TelverelConn
        DetialTableName = "獎金管理明細"
        DetialIDFieldName = "單據編號"
        ToolStripLabel1.Text = "單據編號"
        CreateMainAdapter1()
        CreateDetailsAdapter()
        AllowPrint = True
        StartFlage = True
        Call 重新整理()
        Call 最後一筆()

    End Sub
    Public Property MyTableStatus() As String

        Get

            Return FStatus
        End Get
        Set(ByVal value As String)
            FStatus = value
        End Set
    End Property
    Sub SetButtons()
        bnMoveFirst.Enabled = FStatus = "0"
        bnMovePrevious.Enabled = FStatus = "0"
        bnMoveNext.Enabled = FStatus = "0"
        bnMoveLast.Enabled = FStatus = "0"
        bnAddNew.Enabled = FStatus = "0" And AllowAddNew
        ' VB compares a Nothing string as equal to "", so an empty MyID also counts as no current
        ' record.
        bnEdit.Enabled = FStatus = "0" And Not MyID = Nothing And AllowEdit
        bnSave.Enabled = FStatus = "1" Or FStatus = "2"
        bnCancel.Enabled = FStatus = "1" Or FStatus = "2"
        bnPrint.Enabled = FStatus = "0" And AllowPrint
        bnPosition.ReadOnly = Not FStatus = "0"
        bnDelete.Enabled = FStatus = "0" And Not MyID = Nothing And AllowEdit
        ' bnPrint is assigned twice, so this later line decides its state.
        bnPrint.Enabled = FStatus = "0" And Not MyID = Nothing And AllowEdit
        bnApplyfor.Enabled = FStatus = "0" And Not MyID = Nothing And AllowEdit
        bnApprov.Enabled = FStatus = "0" And Not MyID = Nothing And AllowEdit
    End Sub
    Public Property AllowAddNew() As Boolean
        Get
            Return FAllowAddNew
        End Get
        Set(ByVal Value As Boolean)
            ' Re-running SetButtons makes the new flag show on the toolbar at once.
            FAllowAddNew = Value
            SetButtons()
        End Set
    End Property
    Public Property FristNoTxt() As String
        Get
            Return fFristNoTxt
        End Get
        Set(ByVal value As String)
            fFristNoTxt = value

        End Set
    End Property
#Region " Declare sqlAdater series "
    Public Property MyConnection() As SqlConnection
        Get
            Return FConnection
        End Get
        Set(ByVal Value As SqlConnection)
            FConnection = Value
        End Set
    End Property
#End Region
#Region "   Create SqlDataAdapter and Dtaset "
    Sub CreateMainAdapter1()
        ' AddWithKey makes Fill also load the primary key, which the command builder needs to
        ' generate update and delete commands from this SELECT.
        MainDateAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

        MainDateAdapter.SelectCommand = New SqlCommand("SELECT  DeliveryReturnNo, CustomerName, SelaseName, PayingMonth, DeliveryNo, TaxType, InvoiceDate, InvoiceNo, InvoiceType, TaxRatio, InvoiceAmount, TaxAmount, InvoiceTotalSum, SumTotal, ReturnSum, StockNo, SubpoenaNo, CreateUser, " _
                                             & " CreateDate,  ModifyUser,  ModifyDate, Explain " _
                                             & "FROM D023_DeliveryReturn_Main ", TelverelConn)
        Dim MainBuilder As SqlCommandBuilder = New SqlCommandBuilder(MainDateAdapter)

    End Sub


    Sub CreateDetailsAdapter()

        DetilAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

        DetilAdapter.SelectCommand = New SqlCommand("SELECT D023_DeliveryReturn_Details.* " _
                                                    & " FROM D023_DeliveryReturn_Details ", TelverelConn)
        Dim DetilBuilder As SqlCommandBuilder = New SqlCommandBuilder(DetilAdapter)
    End Sub
#End Region
    Function 重新整理() As Boolean

        Dim WhereSql As String
        ' With StartFlage still False it returns False and ListSqlSTR
        ' stays unchanged, so Load must set StartFlage first.
        Dim OrderSql As String


        If StartFlage = False Then Exit Function

        WhereSql = ""
        OrderSql = ""
        ' With WhereSql and OrderSql empty, the list query covers every row, unfiltered and
        ' unordered.
        ListSqlSTR = "select 獎金規則主表.* from 獎金規則主表   " & WhereSql & OrderSql

        Return True


    End Function
    Sub 最後一筆()
        Dim MyMaxID As String
        Dim strSql As String = "SELECT TOP 1 MAX(" & MyIDFieldName & ") AS ID FROM " & MyTableName
        ' SqlVerFlag picks the backend: PrivomexSourceString serves as a SQL Server connection
        ' string here and as the Jet database path in the Else branch.
        If SqlVerFlag Then

            Dim cmd As New SqlCommand
            Using cn As New SqlConnection(PrivomexSourceString)
                cmd.CommandText = strSql
                cmd.Connection = cn
                cn.Open()
                ' On an empty table MAX returns DBNull, whose ToString is "", so the Nothing check
                ' below skips opening any record.
                MyMaxID = cmd.ExecuteScalar.ToString
            End Using

        Else
            Dim cmd As New OleDbCommand()
            Dim strOleCon As New OleDbConnectionStringBuilder
            strOleCon.Provider = "Microsoft.Jet.OLEDB.4.0"
            strOleCon.DataSource = PrivomexSourceString
            Using cn As New OleDbConnection(strOleCon.ConnectionString)
                cmd.CommandText = strSql
                cmd.Connection = cn
                cn.Open()
                MyMaxID = cmd.ExecuteScalar.ToString
                cn.Close()
            End Using

        End If

        If Not MyMaxID = Nothing Then
            OpenMdb(MyMaxID)
            MyTableStatus = "0"
            AfterScroll()
        End If
        SetButtons()
    End Sub
    Sub OpenMdb(ByVal ID As String)

        Dim i As Integer = 0
        Dim MyDetilID As String = ""
        Me.Cursor = Cursors.WaitCursor
        ' Quotes in the key are doubled, so an ID O'Neil is sent as 'O''Neil'.
        Dim strSql As String = "SELECT " & MyTableName & ".* FROM " & MyTableName & " WHERE " & MyIDFieldName & " ='" & Replace(ID, "'", "''") & "'"

        Try
            If SqlVerFlag Then
                ' After the first load the existing table is cleared and refilled, keeping the
                ' text-box bindings made by LinkText; AcceptChanges keeps the cleared rows from
                ' remaining as pending deletions.
                If Not DtEdit Is Nothing Then
                    DS.Tables("Edit").Rows.Clear()
                    DS.Tables("Edit").AcceptChanges()
                    DtEdit = GetDataTable(strSql, DS, "Edit")
                Else

                    DtEdit = GetDataTable(strSql, DS, "Edit")
                    LinkText()
                End If
                MyID = ID
                bnPosition.Text = MyID
            Else
                If Not DtEdit Is Nothing Then
                    DS.Tables("Edit").Rows.Clear()
                    DS.Tables("Edit").AcceptChanges()
                    DtEdit = GetDataTable(strSql, DS, "Edit")
                Else

                    DtEdit = GetDataTable(strSql, DS, "Edit")
                    ' LinkText runs only on the first load, because adding a second binding to the
                    ' same Text property throws.
                    LinkText()
                End If
                MyID = ID
                bnPosition.Text = MyID


            End If
            ' The detail query uses MyID, so it runs after MyID is updated; any exception in this
            ' sequence reports its message and closes the form.
            ReadDetil(MyID)
            AfterOpenMdb()
            SetButtons()

            Me.Cursor = Cursors.Default
        Catch ex2 As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex2.Message + "/位置: OpenMdb。")
            Close()
        End Try

    End Sub
    ''' <summary>
    ''' Empty hook called after 最後一筆 opens a record; derived forms can override it.
    ''' </summary>
    Overridable Sub AfterScroll()
    End Sub
    Property DtEdit() As DataTable
        Get
            Return FDtEdit
        End Get
        Set(ByVal Value As DataTable)
            FDtEdit = Value
        End Set
    End Property
    Sub LinkText()
        ' Paths such as "Edit.建檔者" resolve against DS, so the Edit table must already hold these
        ' columns when the binding is added.
        TxtCreateUser.DataBindings.Add(New Binding("Text", DS, "Edit.建檔者", True, DataSourceUpdateMode.OnPropertyChanged))
        txtCreateDate.DataBindings.Add(New Binding("Text", DS, "Edit.建檔日期", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModiftUser.DataBindings.Add(New Binding("Text", DS, "Edit.修改者", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModifyDate.DataBindings.Add(New Binding("Text", DS, "Edit.修改日期", True, DataSourceUpdateMode.OnPropertyChanged))

    End Sub
    ''' <summary>
    ''' Reads the detail rows whose key column matches Fid, using a parameter instead of quoting;
    ''' when SqlVerFlag is False the old rows are cleared and nothing is reloaded.
    ''' </summary>
    Sub ReadDetil(ByVal Fid As String)

        Dim strSql = "SELECT " & DetialTableName & ".*  " _
                     & " FROM " & DetialTableName & " " _
                     & "WHERE " & DetialIDFieldName & "=@Fid"

        If Not DS.Tables("Details") Is Nothing Then
            DS.Tables("Details").Rows.Clear()
            DS.Tables("Details").AcceptChanges()
        End If

        If SqlVerFlag Then
            ' A new adapter is created on each call; CreateDetailsAdapter at the end then replaces
            ' its SelectCommand with the unfiltered details query and attaches a command builder.
            DetilAdapter = New SqlDataAdapter(strSql, TelverelConn)
            ' A Nothing Fid is sent as "", so the query runs with an empty key instead of a null
            ' parameter.
            DetilAdapter.SelectCommand.Parameters.AddWithValue("@Fid", If(Fid, ""))
            DetilAdapter.Fill(DS, "Details")


            ' Mono-only: Mono gives the bound rows no cell for the column that RowCount added at load,
            ' and throws when it paints the last column, so that column goes before the first binding.
            If DGDetails.DataSource Is Nothing Then DGDetails.Columns.Clear()
            ' Mono-only: Mono's grid clears DataMember when DataSource is set, so DataSource goes first.
            DGDetails.DataSource = DS
            DGDetails.DataMember = "Details"
            DGDetails.Refresh()
            CreateDetailsAdapter()
        End If


    End Sub
    ''' <summary>
    ''' Empty hook called after each record and its details are loaded, before the buttons are
    ''' refreshed.
    ''' </summary>
    Sub AfterOpenMdb()

    End Sub
End Class
