' Maintains sales-return records: one header row in D023_DeliveryReturn_Main and its lines in
' D023_DeliveryReturn_Details, shown through text boxes bound to table "Edit" of Ds and a grid
' bound to table "Details". Load builds the adapters, fills the list and opens the highest return
' number. After that, every navigation step resolves a neighbouring number through GetDataReaderID
' and hands it to OpenMdb, which reloads both tables. ToAddNew and ToEdit record OldID, set
' beAddnew or beEdit and switch the controls into edit mode. ToSave2 then writes the lines and
' then the header in one transaction, while ToCancel discards the row and reopens OldID.
Partial Public Class F002_銷貨退回管理
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds table "Edit" (the single header row on screen), "Details" (its lines) and "Browse"
    ''' (the left-hand list); the bound boxes and both grids read from it.
    ''' </summary>
    Dim Ds As New DataSet
    Dim dDs As New DataSet
    Dim StartFlage As Boolean = True
    ''' <summary>
    ''' Its SelectCommand text is reused by OpenMdb as the start of a filtered query, and its
    ''' builder-made commands write DtEdit on save and delete.
    ''' </summary>
    Dim MainDateAdapter As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Replaced by a new adapter every time ReadDetil runs on SQL Server, so commands set on an
    ''' earlier instance do not carry over.
    ''' </summary>
    Dim DetilAdapter As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Add and edit mode flags: set by ToAddNew and ToEdit, cleared by ToCancel and by a save that
    ''' succeeds; they decide whether FormClosing asks and whether OpenMdb leaves the grid's new-row
    ''' placeholder on.
    ''' </summary>
    Dim beAddnew As Boolean = False
    Dim beEdit As Boolean = False
    Dim beChange As Boolean = False

#Region "設定控制項的操作狀態"
    ''' <summary>
    ''' Ft True shows only Save and Cancel, unlocks the fields and the line grid, and disables the
    ''' list and the date filter panel. The user therefore cannot open another record in the middle
    ''' of an edit. Ft False reverses all of this.
    ''' </summary>
    Sub ContrlButtonStyls(ByVal Ft As Boolean)
        ' Ft True 編輯
        ' Ft False 檢視
        bnSave.Visible = Ft
        bnCancel.Visible = Ft

        bnList.Visible = Not Ft
        bnAddNew.Visible = Not Ft
        bnEdit.Visible = Not Ft
        bnDelete.Visible = Not Ft
        bnPrint.Visible = Not Ft

        bnMoveFirst.Visible = Not Ft
        bnMoveNext.Visible = Not Ft
        bnMovePrevious.Visible = Not Ft
        bnMoveLast.Visible = Not Ft
        bnPosition.Visible = Not Ft
        bnExit.Visible = Not Ft
        ToolStripLabel1.Visible = Not Ft
        bnSeparator1.Visible = Not Ft
        bnSeparator2.Visible = Not Ft
        bnSeparator3.Visible = Not Ft
        bnSeparator4.Visible = Not Ft

        txtCustomerName.ReadOnly = Not Ft
        txtDeliveryNo.ReadOnly = Not Ft
        txtSalseName.ReadOnly = Not Ft
        txtPayMonth.ReadOnly = Not Ft
        txtExplain.ReadOnly = Not Ft
        txtInvoiceAmount.ReadOnly = Not Ft
        txtInvoiceNo.ReadOnly = Not Ft
        txtInvoiceDate.ReadOnly = Not Ft
        txtTaxRatio.ReadOnly = Not Ft
        txtTaxType.ReadOnly = Not Ft

        ' The number is never typed in either mode; ToSave2 assigns it for a new record.
        txtID.ReadOnly = True

        DGDetails.ReadOnly = Not Ft
        ' The new-row placeholder only while editing (Mono shows it on a read-only grid too).
        DGDetails.AllowUserToAddRows = Ft
        txtInvoiceTypeStr.ReadOnly = Not Ft

        dgListGrid.Enabled = Not Ft
        Panel4.Enabled = Not Ft

        ' While editing, a single line is picked through its row header; while viewing, cells can
        ' be selected across rows for copying.
        DGDetails.MultiSelect = Not Ft

        If Not Ft Then
            DGDetails.SelectionMode = Windows.Forms.DataGridViewSelectionMode.CellSelect
        Else
            DGDetails.SelectionMode = Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect
        End If


        ' Colour follows whether beEdit equals Ft. ToEdit sets beEdit True and then passes True,
        ' so the values are equal and the panel is 239 grey. ToAddNew passes True with beEdit
        ' False, so they differ and the panel is the darker 224. Leaving edit mode clears beEdit
        ' first and passes False, so the panel is 239 again.
        If Not beEdit = Ft Then
            Panel1.BackColor = Color.FromArgb(224, 224, 224)
        Else
            Panel1.BackColor = Color.FromArgb(239, 239, 239)
        End If

    End Sub
#End Region


#Region "取消編輯"
    ''' <summary>
    ''' The flags are cleared before OpenMdb so that it turns the grid placeholder off. The pending
    ''' header row is removed and accepted, so nothing unsaved remains in DtEdit. OldID is the
    ''' number recorded by ToAddNew or ToEdit, so the previous record comes back with its stored
    ''' values. RemoveAt(0) needs a row; both ToAddNew and ToEdit leave one.
    ''' </summary>
    Sub ToCancel()

        DGDetails.CancelEdit()  ' Mono keeps the grid's cell edit open while the record is read again: it is ended here, unkept.
        beEdit = False
        beAddnew = False
        DtEdit.Rows.RemoveAt(0)
        DtEdit.AcceptChanges()
        OpenMdb(OldID)
        ContrlButtonStyls(False)
        TabControl1.SelectedIndex = 0

    End Sub


    Private Sub bnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        ' Answering No keeps edit mode and the typed values.
        If MsgBox("確定放棄編輯? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ToCancel()
    End Sub

#End Region

#Region "取Main的資料樣行做畫面中的最前面，排前面，中間，後面，最後面"

    Private Sub bnMoveFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveFirst.Click

        Dim St As String
        Dim ID As String = ""

        ' An empty ID means the table has no returns.
        St = "SELECT MIN( DeliveryReturnNo ) AS ID FROM D023_DeliveryReturn_Main"

        Try
            ID = GetDataReaderID(St)
            If Not ID = "" Then
                OpenMdb(ID)
            Else
                MsgBox("無資料")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Runs ST on its own connection and returns the first row's column named ID through NoNull, or
    ''' "" when no row comes back. SqlVerFlag picks SQL Server; otherwise PrivomexSourceString is
    ''' treated as a Jet database file path. On an exception it shows the message and returns
    ''' Nothing. Callers test with ="" and VB treats Nothing as equal to "", so they handle a
    ''' failure like an empty result.
    ''' </summary>
    Function GetDataReaderID(ByVal ST As String) As String

        Try
            If SqlVerFlag Then
                Using SqlConn As New SqlClient.SqlConnection(PrivomexSourceString)
                    SqlConn.Open()
                    Dim SqlCmd As New SqlClient.SqlCommand(ST, SqlConn)
                    SqlCmd.ExecuteNonQuery()
                    Dim MyReader As SqlClient.SqlDataReader = SqlCmd.ExecuteReader()
                    If MyReader.Read Then

                        GetDataReaderID = NoNull(MyReader("ID"))

                    Else
                        GetDataReaderID = ""
                    End If

                End Using

            Else
                Dim TelverelConnB As New System.Data.OleDb.OleDbConnectionStringBuilder
                TelverelConnB.Provider = "Microsoft.Jet.OLEDB.4.0"
                TelverelConnB.DataSource = PrivomexSourceString
                Using AccessConne As New OleDb.OleDbConnection(TelverelConnB.ConnectionString)
                    AccessConne.Open()
                    Dim AccessCmd As New OleDb.OleDbCommand(ST, AccessConne)
                    AccessCmd.ExecuteNonQuery()
                    Dim MyReader As OleDb.OleDbDataReader = AccessCmd.ExecuteReader
                    If MyReader.Read Then

                        GetDataReaderID = NoNull(MyReader("ID"))

                    Else
                        GetDataReaderID = ""
                    End If

                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    Private Sub bnMovePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMovePrevious.Click
        Dim St As String
        Dim ID As String = ""

        ' Takes the largest number below MyId in the database's text ordering. Single quotes are
        ' doubled so a number such as O'1 becomes the literal 'O''1'.
        St = "SELECT TOP 1 DeliveryReturnNo AS ID FROM D023_DeliveryReturn_Main WHERE  DeliveryReturnNo  < '" & Replace(MyId, "'", "''") & "' " & _
            " ORDER BY DeliveryReturnNo DESC"
        Try
            ID = GetDataReaderID(St)
            If Not ID = "" Then
                OpenMdb(ID)
            Else
                MsgBox("已經是最前面一筆了。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub bnMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveNext.Click
        Dim St As String
        Dim ID As String = ""

        ' Takes the smallest number above MyId; no row means MyId is already the last one.
        St = "SELECT TOP 1 DeliveryReturnNo AS ID FROM  D023_DeliveryReturn_Main WHERE  DeliveryReturnNo  > '" & Replace(MyId, "'", "''") & "' " & _
            " ORDER BY DeliveryReturnNo ASC"
        Try
            ID = GetDataReaderID(St)
            If Not ID = "" Then
                OpenMdb(ID)
            Else
                MsgBox("已經是最後一筆了。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub bnMoveLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveLast.Click
        Dim St As String
        Dim ID As String = ""

        ' MAX yields one row whatever TOP says; an empty table gives no usable ID and shows 無資料.
        St = "SELECT TOP 1 MAX(DeliveryReturnNo) AS ID FROM  D023_DeliveryReturn_Main"
        Try
            ID = GetDataReaderID(St)
            If Not ID = "" Then
                OpenMdb(ID)
            Else
                MsgBox("無資料。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

    Private Sub bnPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPosition.Click

    End Sub

    Private Sub bnPosition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPosition.Enter

    End Sub

    Private Sub bnPosition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles bnPosition.KeyPress
        ' Enter (code 13) opens the typed number directly. An unknown number leaves the boxes and
        ' grid empty, but MyId still takes the typed value.
        If Asc(e.KeyChar) = 13 Then
            If Not bnPosition.Text.Trim = "" Then
                OpenMdb(bnPosition.Text.Trim)
            End If
        End If
    End Sub


#Region "刪除(Delete)"

    Private Sub bnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDelete.Click

        ToDelete()

    End Sub


    ''' <summary>
    ''' Every line is marked deleted and written through DetilAdapter, whose builder supplies the
    ''' DELETE commands. The header follows through MainDateAdapter. The list is then reloaded, and
    ''' because MyId still holds the removed number, bnMoveNext opens the next higher return, or
    ''' reports 已經是最後一筆了 when none exists. Answering No leaves everything untouched.
    ''' </summary>
    Function ToDelete() As Boolean
        If MessageBox.Show("確定要刪除嗎?", "確認刪除", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        For I As Integer = 0 To Ds.Tables("Details").Rows.Count - 1
            Ds.Tables("Details").Rows(I).Delete()
        Next
        DetilAdapter.Update(Ds, "Details")
        Ds.Tables("Details").AcceptChanges()

        DtEdit.Rows(0).Delete()
        MainDateAdapter.Update(DtEdit)

        S001_Load載入清單()
        bnMoveNext_Click(Nothing, New System.EventArgs)

    End Function
#End Region

#Region "存檔(Save)"
    ''' <summary>
    ''' Steps in order: close pending edits, rebuild the builders' commands with column-named
    ''' parameters and bind them to one transaction, and number a new record. The lines are then
    ''' renumbered and written, the header filled from the boxes and written, and the transaction
    ''' committed. Any exception rolls back and shows a message, and the flags stay set, so the form
    ''' remains in edit mode with the typed values.
    ''' </summary>
    Function ToSave2() As Boolean
        Dim TelverelConnB As New SqlClient.SqlConnection
        TelverelConnB.ConnectionString = PrivomexSourceString

        Dim I As Integer

        Me.Validate()  '<---按存檔時，先關閉編輯欄位。
        DGDetails.EndEdit()  ' Mono's Validate does nothing: the grid's cell being edited is closed here, its value kept.


#Region "修改轉換"

#Region "傳票-TBMain"
        ' GetUpdateCommand(True) names each parameter after its column, so the generated commands
        ' match the column names SaveMain writes.
        MainBuilder = New SqlClient.SqlCommandBuilder(MainDateAdapter)
        MainDateAdapter.UpdateCommand = MainBuilder.GetUpdateCommand(True)
        MainDateAdapter.InsertCommand = MainBuilder.GetInsertCommand(True)
        MainDateAdapter.DeleteCommand = MainBuilder.GetDeleteCommand(True)
#End Region

#Region "商品明細-Details"
        DetilBuilder = New SqlClient.SqlCommandBuilder(DetilAdapter)
        DetilAdapter.UpdateCommand = DetilBuilder.GetUpdateCommand(True)
        DetilAdapter.InsertCommand = DetilBuilder.GetInsertCommand(True)
        DetilAdapter.DeleteCommand = DetilBuilder.GetDeleteCommand(True)
#End Region

#End Region

        Dim Mytrans As SqlClient.SqlTransaction
        Mytrans = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)
        DetilAdapter.UpdateCommand.Transaction = Mytrans
        DetilAdapter.InsertCommand.Transaction = Mytrans
        DetilAdapter.DeleteCommand.Transaction = Mytrans

        MainDateAdapter.UpdateCommand.Transaction = Mytrans
        MainDateAdapter.InsertCommand.Transaction = Mytrans
        MainDateAdapter.DeleteCommand.Transaction = Mytrans


        Try
            TelverelConnB.Open()
#Region "存檔"

            ' Only a new record gets a number with prefix "RT"; MyId is updated at once so that
            ' the lines below carry it.
            If beAddnew Then   ' 新增資料才取號。
                txtID.Text = 取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", "RT")
                MyId = txtID.Text
            End If

            '-------------------商品明細-------------------'
            '------------------- Details-------------------'
            For I = 0 To Ds.Tables("Details").Rows.Count - 1
                With Ds.Tables("Details")
                    ' A line removed from the grid is marked Deleted and its items can't be read.
                    If .Rows(I).RowState = DataRowState.Deleted Then Continue For
                    .Rows(I).BeginEdit()
                    ' The number comes from the row index, deleted rows included. With three lines
                    ' where the second was removed, the remaining two get ItemNo 1 and 3.
                    .Rows(I).Item("ItemNo") = I + 1
                    .Rows(I).Item("DeliveryReturnNo") = MyId
                    .Rows(I).EndEdit()
                End With
            Next

            ' The lines are written before the header row, and accepted only after the commit, so a
            ' save rolled back writes them again.
            DetilAdapter.AcceptChangesDuringUpdate = False
            DetilAdapter.Update(Ds, "Details")

            SaveMain()
            ' The header is written after its lines, inside the same transaction.
            MainDateAdapter.Update(DtEdit)

            Mytrans.Commit()
            Ds.Tables("Details").AcceptChanges()


            If beAddnew Then
                ' The new number is held in MID while the list reloads, then that record is
                ' opened. As in ToCancel, the add ends first, so the boxes' handlers do not work
                ' the totals out again from the boxes being read.
                Dim MID As String = MyId
                beAddnew = False
                S001_Load載入清單()
                OpenMdb(MID)
                TabControl1.SelectedIndex = 0
            End If

            ' Reached only when the commit has succeeded; the error path skips it and keeps edit
            ' mode.
            beAddnew = False
            beEdit = False
            ContrlButtonStyls(False)

#End Region
        Catch ex As Exception
            Mytrans.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            TelverelConnB.Close()
            Ds.EnforceConstraints = True
        End Try
    End Function

    ''' <summary>
    ''' Copies the boxes into DtEdit row 0 by column position, in the order of CreateMainAdapter1.
    ''' The invoice kind text is first converted to its number through txtInvoiceType. Val reads a
    ''' leading number, so "" becomes 0 and "12abc" becomes 12.
    ''' </summary>
    Sub SaveMain()

        txtInvoiceType.Text = CStr(發票狀況ToInt(txtInvoiceTypeStr.Text))

        With DtEdit

            .Rows(0).BeginEdit()
            .Rows(0).Item(0) = txtID.Text  '退貨單號
            .Rows(0).Item(1) = txtCustomerName.Text  '客戶名
            .Rows(0).Item(2) = txtSalseName.Text '銷售員
            .Rows(0).Item(3) = txtPayMonth.Text '付款月份
            .Rows(0).Item(4) = txtDeliveryNo.Text '出貨單號

            .Rows(0).Item(5) = txtTaxType.Text   '稅別
            .Rows(0).Item(6) = txtInvoiceDate.Text  '發票日期 
            .Rows(0).Item(7) = txtInvoiceNo.Text   '統一發票號碼
            .Rows(0).Item(8) = Val(txtInvoiceType.Text)    '發票狀態
            .Rows(0).Item(9) = Val(txtTaxRatio.Text)       '稅率

            .Rows(0).Item(10) = Val(txtInvoiceAmount.Text)   '發票金額
            .Rows(0).Item(11) = Val(txtTaxAmount.Text)    '稅額
            .Rows(0).Item(12) = Val(txtInvoiceTotalSum.Text)       '發票總額
            .Rows(0).Item(13) = Val(LabSumTotal.Text)        '訂單金額

            .Rows(0).Item(14) = Val(LabReturnSum.Text)     '退貨總額
            .Rows(0).Item(15) = LabStockNo.Text         '入庫單號
            .Rows(0).Item(16) = LabSubpoenaNo.Text         '傳票單號
            .Rows(0).Item(17) = TxtCreateUser.Text          '建檔人
            .Rows(0).Item(18) = Val(txtCreateDate.Text)           '建檔日期
            .Rows(0).Item(19) = txtModifyUser.Text          '修改人
            .Rows(0).Item(20) = Val(txtModifyDate.Text)           '修改日期
            .Rows(0).Item(21) = txtExplain.Text        '說明
            ' A new record gets the creator stamp and an edited one the modifier stamp, each with
            ' the date as an eight-digit yyyyMMdd number.
            If beAddnew Then
                TxtCreateUser.Text = UserName
                txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))

            Else
                txtModiftUser.Text = UserName
                txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If
            ' These named writes come after positions 17 to 20, so the stamps just set replace
            ' what the boxes held.
            .Rows(0).Item("CreateUser") = TxtCreateUser.Text
            .Rows(0).Item("CreateDate") = Val(txtCreateDate.Text)
            .Rows(0).Item("ModifyUser") = txtModiftUser.Text
            .Rows(0).Item("ModifyDate") = Val(txtModifyDate.Text)

            .Rows(0).EndEdit()
        End With


    End Sub

    ''' <summary>
    ''' Gives the lines numbers 1..n and the current return number, writes them through DetilAdapter
    ''' without a transaction, accepts them at once and returns True.
    ''' </summary>
    Function SaveDetails()
        Dim I As Integer
        For I = 0 To Ds.Tables("Details").Rows.Count - 1
            With Ds.Tables("Details")
                .Rows(I).BeginEdit()
                .Rows(I).Item("ItemNo") = I + 1
                .Rows(I).Item("DeliveryReturnNo") = MyId


                .Rows(I).EndEdit()
            End With
        Next

        DetilAdapter.Update(Ds, "Details")
        Ds.Tables("Details").AcceptChanges()

        Return True

    End Function

    Private Sub bnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnSave.Click

        ToSave2()

    End Sub

#End Region

#Region "MainAdapter組合查詢"
    Sub CreateMainAdapter1()

        ' AddWithKey brings the primary key into the filled table, which the command builder needs
        ' for UPDATE and DELETE. The column order below is the positional contract that SaveMain
        ' relies on.
        MainDateAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

        ' The text ends with a space because OpenMdb appends its WHERE clause directly after it.
        MainDateAdapter.SelectCommand = New SqlClient.SqlCommand("SELECT  DeliveryReturnNo, CustomerName, SelaseName, " & _
                                                             "PayingMonth, DeliveryNo, TaxType, " & _
                                                             "InvoiceDate, InvoiceNo, InvoiceType, " & _
                                                             "TaxRatio, InvoiceAmount, TaxAmount, " & _
                                                             "InvoiceTotalSum, SumTotal, ReturnSum, " & _
                                                             "StockNo, SubpoenaNo, CreateUser, " & _
                                                             " CreateDate, " & _
                                                             " ModifyUser, " & _
                                                             " ModifyDate, Explain " & _
                                                             "FROM D023_DeliveryReturn_Main ", TelverelConn)

        Dim MainBuilder As SqlClient.SqlCommandBuilder
        ' Creating the builder on the adapter lets Update generate missing INSERT, UPDATE and
        ' DELETE commands from this SELECT.
        MainBuilder = New SqlClient.SqlCommandBuilder(MainDateAdapter)

    End Sub

#End Region

#Region "補充小明細（D023_DeliveryReturn_Details）的Adapter"
    ''' <summary>
    ''' Gives DetilAdapter an unfiltered SELECT over the whole table for its builder to derive
    ''' commands from. ReadDetil fills first with its own filtered query and only then calls this.
    ''' </summary>
    Sub CreateDetailsAdapter()

        DetilAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

        DetilAdapter.SelectCommand = New SqlClient.SqlCommand("SELECT D023_DeliveryReturn_Details.*  " & _
                                    "FROM D023_DeliveryReturn_Details ", TelverelConn)
        Dim DetilBuilder As New SqlClient.SqlCommandBuilder(DetilAdapter)

    End Sub
#End Region

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Empties "Details" and accepts the change, so the old lines are dropped rather than marked
    ''' for deletion. It then refills them for Fid and rebinds the grid. Without SqlVerFlag nothing
    ''' is read and the grid stays empty. A Nothing Fid is sent as "".
    ''' </summary>
    Sub ReadDetil(ByVal Fid As String)
        Dim str As String = "SELECT D023_DeliveryReturn_Details.*   FROM D023_DeliveryReturn_Details " & _
                            "WHERE DeliveryReturnNo=@Fid"

        If Not Ds.Tables("Details") Is Nothing Then
            Ds.Tables("Details").Rows.Clear()
            Ds.Tables("Details").AcceptChanges()
        End If

        If SqlVerFlag Then
            ' 將Details資料庫的資料讀入Details資料表
            DetilAdapter = New SqlClient.SqlDataAdapter(str, TelverelConn)
            DetilAdapter.SelectCommand.Parameters.AddWithValue("@Fid", If(Fid, ""))

            DetilAdapter.Fill(Ds, "Details")

            DGDetails.DataMember = "Details"
            DGDetails.DataSource = Ds
            DGDetails.Refresh()
            CreateDetailsAdapter()
        End If


    End Sub

    ''' <summary>
    ''' Binds each box to one column of table "Edit". It must run once only, since adding a second
    ''' binding to the same Text property throws; OpenMdb calls it only when the table is first
    ''' created.
    ''' </summary>
    Sub LinkText()
        txtID.DataBindings.Add(New Binding("Text", Ds, "Edit.DeliveryReturnNo"))
        txtCustomerName.DataBindings.Add(New Binding("Text", Ds, "Edit.CustomerName", True, DataSourceUpdateMode.OnPropertyChanged))
        txtSalseName.DataBindings.Add(New Binding("Text", Ds, "Edit.SelaseName", True, DataSourceUpdateMode.OnPropertyChanged))
        txtPayMonth.DataBindings.Add(New Binding("Text", Ds, "Edit.PayingMonth", True, DataSourceUpdateMode.OnPropertyChanged))
        txtDeliveryNo.DataBindings.Add(New Binding("Text", Ds, "Edit.DeliveryNo", True, DataSourceUpdateMode.OnPropertyChanged))
        txtTaxType.DataBindings.Add(New Binding("Text", Ds, "Edit.TaxType", True, DataSourceUpdateMode.OnPropertyChanged))
        txtInvoiceDate.DataBindings.Add(New Binding("Text", Ds, "Edit.InvoiceDate", True, DataSourceUpdateMode.OnPropertyChanged))
        txtInvoiceNo.DataBindings.Add(New Binding("Text", Ds, "Edit.InvoiceNo", True, DataSourceUpdateMode.OnPropertyChanged))

        txtInvoiceType.DataBindings.Add(New Binding("Text", Ds, "Edit.InvoiceType", True, DataSourceUpdateMode.OnPropertyChanged))
        txtTaxRatio.DataBindings.Add(New Binding("Text", Ds, "Edit.TaxRatio", True, DataSourceUpdateMode.OnPropertyChanged))
        txtInvoiceAmount.DataBindings.Add(New Binding("Text", Ds, "Edit.InvoiceAmount", True, DataSourceUpdateMode.OnPropertyChanged))
        txtTaxAmount.DataBindings.Add(New Binding("Text", Ds, "Edit.TaxAmount", True, DataSourceUpdateMode.OnPropertyChanged))
        txtInvoiceTotalSum.DataBindings.Add(New Binding("Text", Ds, "Edit.InvoiceTotalSum", True, DataSourceUpdateMode.OnPropertyChanged))
        TxtCreateUser.DataBindings.Add(New Binding("Text", Ds, "Edit.CreateUser", True, DataSourceUpdateMode.OnPropertyChanged))
        txtCreateDate.DataBindings.Add(New Binding("Text", Ds, "Edit.CreateDate", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModifyUser.DataBindings.Add(New Binding("Text", Ds, "Edit.ModifyUser", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModifyDate.DataBindings.Add(New Binding("Text", Ds, "Edit.ModifyDate", True, DataSourceUpdateMode.OnPropertyChanged))
        txtExplain.DataBindings.Add("Text", Ds, "Edit.Explain", True, DataSourceUpdateMode.OnPropertyChanged)
        LabSumTotal.DataBindings.Add("Text", Ds, "Edit.SumTotal", True, DataSourceUpdateMode.OnPropertyChanged)
        LabReturnSum.DataBindings.Add("Text", Ds, "Edit.ReturnSum", True, DataSourceUpdateMode.OnPropertyChanged)
        LabStockNo.DataBindings.Add("Text", Ds, "Edit.StockNo", True, DataSourceUpdateMode.OnPropertyChanged)
        LabSubpoenaNo.DataBindings.Add("Text", Ds, "Edit.SubpoenaNo", True, DataSourceUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub F002_銷貨退回管理_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The list starts on 1 January of last year and ends today, sorted by return number.
            DateTimePicker1.Value = New Date(Now.Year - 1, 1, 1)
            DateTimePicker2.Value = Now
            ' Index 0 sorts the list by return number; see S001_Load載入清單.
            ComboBox1.SelectedIndex = 0
            CreateMainAdapter1()
            CreateDetailsAdapter()
            CustomizeListGridView()
            CustomizeMyDataGridView()
            ' Under Mono the grid takes its source before ReadDetil names the member (setting the source
            ' clears the member).
            DGDetails.DataSource = Ds
            ContrlButtonStyls(False)
            S001_Load載入清單()
            StartFlage = False
            bnMoveLast_Click(Nothing, New System.EventArgs)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the return with that number: its header into table "Edit" of Ds (the boxes are bound to
    ''' it on the first open), its invoice kind as text, and its lines.
    ''' </summary>
    Sub OpenMdb(ByVal ID As String)
        ' The columns are those of CreateMainAdapter1, in its order, as SaveMain writes them by position.
        Dim MainAdapter As New SqlClient.SqlDataAdapter(MainDateAdapter.SelectCommand.CommandText & "WHERE DeliveryReturnNo=@ID", TelverelConn)
        ' An unknown or empty ID simply fills no row.
        MainAdapter.SelectCommand.Parameters.AddWithValue("@ID", If(ID, ""))
        ' On later opens the old row is cleared and accepted first, so an unknown ID leaves the
        ' table empty and not holding the previous record.
        If Not DtEdit Is Nothing Then
            DtEdit.Rows.Clear()
            DtEdit.AcceptChanges()
            MainAdapter.Fill(Ds, "Edit")
        Else
            MainAdapter.Fill(Ds, "Edit")
            DtEdit = Ds.Tables("Edit")
            LinkText()
            ' Under Mono every write of a bound box refreshes all of them from the row: the number that
            ' ToSave2 puts in txtID goes to the row at once, and a box's own handlers are joined again to
            ' run after its binding has written it.
            txtID.DataBindings(0).DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
            txtCustomerName = txtCustomerName
            txtDeliveryNo = txtDeliveryNo
            txtTaxType = txtTaxType
            txtTaxRatio = txtTaxRatio
            txtInvoiceAmount = txtInvoiceAmount
        End If
        ' MyId takes the requested value even when no row was found; navigation then compares
        ' against it.
        MyId = ID
        bnPosition.Text = MyId

        ' txtInvoiceTypeStr is not bound: it shows the kind whose number is stored.
        txtInvoiceTypeStr.Text = ""
        ' Each kind's number from 發票狀況ToInt is compared with the stored InvoiceType. When none
        ' matches, the box stays empty, and when several match, the later kind in the list is
        ' shown.
        For Each Kind As String In New String() {"隨貨附發票", "月結開發票", "隨訂單開發票", "不開發票", "自訂發票"}
            If DtEdit.Rows.Count > 0 AndAlso NoNull(DtEdit.Rows(0).Item("InvoiceType")) = CStr(發票狀況ToInt(Kind)) Then txtInvoiceTypeStr.Text = Kind
        Next
        ' Mono's grid misses the lines read while its new-row placeholder is open: it is closed meanwhile.
        DGDetails.AllowUserToAddRows = False
        ReadDetil(MyId)
        ' Restored only in add or edit mode, so plain viewing never shows an empty new line.
        DGDetails.AllowUserToAddRows = beAddnew Or beEdit
    End Sub

    ''' <summary>Fills the list with the returns created in the date range of Panel4, in the order ComboBox1 names.</summary>
    Sub S001_Load載入清單()
        ' Index 1 sorts by customer and index 2 by creation date, each followed by number; any
        ' other index keeps number order. Only these fixed strings reach the ORDER BY.
        Dim SortStr As String = "DeliveryReturnNo"
        Select Case ComboBox1.SelectedIndex
            Case 1
                SortStr = "CustomerName, DeliveryReturnNo"
            Case 2
                SortStr = "CreateDate, DeliveryReturnNo"
        End Select
        Dim ListAdapter As New SqlClient.SqlDataAdapter("SELECT DeliveryReturnNo, CustomerName, CreateDate, DeliveryNo FROM D023_DeliveryReturn_Main " & _
                                                        "WHERE CreateDate BETWEEN @D1 AND @D2 ORDER BY " & SortStr, TelverelConn)
        ' Dates go in as yyyyMMdd integers, the same form SaveMain stores in CreateDate. BETWEEN
        ' includes both ends, so records created today are listed whatever time the second picker
        ' holds.
        ListAdapter.SelectCommand.Parameters.AddWithValue("@D1", CInt(Format(DateTimePicker1.Value, "yyyyMMdd")))
        ListAdapter.SelectCommand.Parameters.AddWithValue("@D2", CInt(Format(DateTimePicker2.Value, "yyyyMMdd")))
        ' The earlier list rows are cleared so that Fill leaves only the new result. On the first
        ' call Fill creates table "Browse".
        If Not dtBrowse Is Nothing Then dtBrowse.Clear()
        ListAdapter.Fill(Ds, "Browse")
        dtBrowse = Ds.Tables("Browse")
        dgListGrid.DataSource = dtBrowse
    End Sub

    ''' <summary>
    ''' OldID lets ToCancel return to the record shown before. The header is replaced by one blank
    ''' Added row that SaveMain fills on save. The lines are emptied and accepted, so the old
    ''' record's lines are not deleted from the database.
    ''' </summary>
    Sub ToAddNew()
        ' With no return opened yet (an empty table), opening none creates the tables and bindings.
        If DtEdit Is Nothing Then OpenMdb("")
        OldID = MyId
        DtEdit.Rows.Clear()
        DtEdit.AcceptChanges()
        DtEdit.Rows.Add(DtEdit.NewRow)
        Ds.Tables("Details").Rows.Clear()
        Ds.Tables("Details").AcceptChanges()
        txtInvoiceTypeStr.Text = ""
        beAddnew = True
        ContrlButtonStyls(True)
    End Sub

    Sub ToEdit()
        ' Editing needs a loaded row. Changes go straight into DtEdit through the bindings, and
        ' ToCancel discards them by reloading OldID.
        If DtEdit Is Nothing OrElse DtEdit.Rows.Count = 0 Then Exit Sub
        OldID = MyId
        beEdit = True
        ContrlButtonStyls(True)
    End Sub

    Private Sub bnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAddNew.Click
        ToAddNew()
    End Sub

    Private Sub bnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnEdit.Click
        ToEdit()
    End Sub

    Private Sub bnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnList.Click
        ' Shows or hides the list tab and collapses or restores its split panel together.
        If TabControl1.Visible = True Then
            TabControl1.Visible = False
            SplitContainer1.Panel1Collapsed = True
        Else
            TabControl1.Visible = True
            SplitContainer1.Panel1Collapsed = False
        End If
    End Sub

    Private Sub bnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnExit.Click
        Me.Close()
    End Sub

    Private Sub F002_銷貨退回管理_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Asks only while adding or editing; the default button is No.
        If beAddnew Or beEdit Then
            If MessageBox.Show("資料尚未儲存, 仍要離開本作業嗎?", "資料未儲存", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the lines with those of the delivery note (銷貨管理明細), then works out the totals again.
    ''' </summary>
    Sub 載入銷貨明細(ByVal DeliveryNo As String)
        ' Lines of delivery note DeliveryNo are read in 項次 order and copied by column into the
        ' return's own columns. The current lines are marked deleted, so the next save removes
        ' them from the database. ItemNo taken from 項次 is renumbered by ToSave2 anyway.
        Dim Lines As New DataTable
        Dim LineAdapter As New SqlClient.SqlDataAdapter("SELECT * FROM 銷貨管理明細 WHERE 單據編號=@No ORDER BY 項次", TelverelConn)
        LineAdapter.SelectCommand.Parameters.AddWithValue("@No", DeliveryNo)
        LineAdapter.Fill(Lines)
        ' Mono's grid misses rows added while its new-row placeholder is open: it is closed meanwhile.
        DGDetails.AllowUserToAddRows = False
        With Ds.Tables("Details")
            ' Runs backwards because deleting an Added row removes it from the collection and
            ' would shift later indices.
            For I As Integer = .Rows.Count - 1 To 0 Step -1
                .Rows(I).Delete()
            Next
            For Each Line As DataRow In Lines.Rows
                Dim NewRow As DataRow = .NewRow
                NewRow("ItemNo") = Line("項次")
                NewRow("LabNo") = Line("印件編號")
                NewRow("ProductName") = Line("品名")
                NewRow("ReturnsQuantity") = Line("出貨數量")
                NewRow("ValuationQuantity") = Line("請款數量")
                NewRow("UnitPrice") = Line("單價")
                NewRow("SubTotal") = Line("小計")
                NewRow("Explain") = Line("備註")
                .Rows.Add(NewRow)
            Next
        End With
        DGDetails.AllowUserToAddRows = True
        計算(0)
    End Sub

End Class
