''' <summary>
''' Records product stock-count adjustment slips, each a header row in the main table plus lines in
''' the details table; every line holds a product's original stock, its adjusted quantity and the
''' difference. Load sets the table, key and prefix names before the adapters are created, then
''' lists the slips created in a date range and moves to the last one. Adding a slip fills the
''' product list tab, to填入明細 appends the selected product as a line with its current stock, and 計算
''' derives that line's difference. ToSave2 overwrites each product's stock with the adjusted
''' quantity, then writes the lines and the header, all inside one transaction on the connection
''' that SqlVerFlag picks. Editing, deleting and printing a slip are refused by the Before hooks.
''' </summary>
Public Class F010_產品盤點調整

    Private Sub F010_產品盤點調整_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

    End Sub
    Private Sub F010_產品盤點調整_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' StartFlage stays True during setup so that 重新整理 and the ComboBox3 handler return at
        ' once. Setting the combo texts below therefore does not trigger a query.
        StartFlage = True
        '//抬頭文字
        SetTextBox()
        With Me.ComboBox1
            .Items.Clear()
            .Items.Add(My.Resources.盤點單號)
            .Items.Add(My.Resources.說明)
        End With
        Me.ComboBox1.Text = My.Resources.盤點單號
        ' The listing range defaults to the first day of the current month through now. For
        ' example, on the 15th it covers the 1st to the 15th. The formatted string is converted
        ' implicitly to a Date.
        DateTimePicker1.Value = Format(Now, "yyyy/MM/01")
        DateTimePicker2.Value = Now
        Me.TabControl1.TabPages.Item("TabPage3").Text = "產品清單"
        With Me.ComboBox3
            .Items.Clear()
            .Items.Add("產品代號")
            .Items.Add("產品名稱")
            .Text = "產品代號"
        End With
        ' The prefix, table name and key field are the arguments that GetNewId passes to 取得新編號.
        ' The detail table uses the same key column name, and ToSave2 stamps it on every line.
        FristNoTxt = "PJ"
        MyIDFieldName = "ProductAdjuctmentNo"
        MyTableName = "D025_ProductInventoryingAdjustment_Main"
        MyConnection = TelverelConn
        DetialTableName = "D025_ProductlInventoryingAdjustment_Details"
        DetialIDFieldName = "ProductAdjuctmentNo"
        ToolStripLabel1.Text = My.Resources.調整單號
        '/////////////////////////////////////////////////////////////////////////////
        CreateMainAdapter()
        CreateDetailsAdapter()
        AllowPrint = True
        '////////////// 結束載入中  //////////////////////////////////////////////////////
        StartFlage = False
        Call 重新整理()
        Call 最後一筆()
        Me.txtBOX8.ReadOnly = True
        bnApprov.Visible = False
        bnApplyfor.Visible = False
        Me.Panel2.Visible = False
        Me.VisibButton = True
    End Sub


    ''' <summary>
    ''' All of the generic label and textbox pairs are hidden except pair 5. That pair is relabelled
    ''' and becomes the slip's explanation field, which SaveMain writes to Explain.
    ''' </summary>
    Public Overrides Sub SetTextBox()
        '//設定名稱
        Me.Label0.Text = My.Resources.調整單號
        Me.lbTxt1.Visible = False
        Me.lbTxt2.Visible = False
        Me.lbTxt3.Visible = False
        Me.lbTxt4.Visible = False
        Me.lbTxt6.Visible = False
        Me.lbTxt7.Visible = False
        Me.lbTxt8.Visible = False
        Me.lbTxt9.Visible = False


        '//隱藏欄位

        Me.txtBOX1.Visible = False
        Me.txtBOX2.Visible = False
        Me.txtBOX3.Visible = False
        Me.txtBOX4.Visible = False
        Me.txtBOX6.Visible = False
        Me.txtBOX7.Visible = False
        Me.txtBOX8.Visible = False
        Me.txtBOX9.Visible = False
        Me.lbTxt9.Visible = False
        Me.txtBOX9.Visible = False
        Me.lbTxt10.Visible = False
        Me.txtBOX10.Visible = False
        Me.Label18.Visible = False

        Me.lbTxt5.Text = "說明"


    End Sub
    ''' <summary>
    ''' Binds the controls to the "Edit" table in Ds. Only txtID keeps the default binding. The
    ''' other bindings use formatting and push each change into the row as the text changes.
    ''' </summary>
    Public Overrides Sub LinkText()


        '將 Main 的資料連結到 Controls
        Me.txtID.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.ProductAdjuctmentNo"))
        Me.txtBOX5.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.Explain", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TxtCreateUser.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.CreateUser", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))

        Me.txtCreateDate.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.CreateDate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))

        Me.txtModiftUser.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.ModifyUser", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))

        Me.txtModifyDate.DataBindings.Add( _
           New System.Windows.Forms.Binding("Text", Ds, "Edit.ModifyDate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
    End Sub

    ''' <summary>
    ''' Writes the textbox values into the first row of DtEdit, so that table must already hold at
    ''' least one row. MainDa or MainOledbDa then stores that row in ToSave2.
    ''' </summary>
    Public Overrides Sub SaveMain()

        '//建立主檔資料
        With DtEdit
            .Rows(0).BeginEdit()

            .Rows(0).Item("ProductAdjuctmentNo") = Me.txtID.Text
            .Rows(0).Item("Explain") = Me.txtBOX5.Text
            ' A new slip is stamped with the creator, and a saved one with the modifier. The day
            ' is formatted as yyyyMMdd and put through Val, so it is stored as an eight-digit
            ' number.
            If beAddNew Then '新增設定
                TxtCreateUser.Text = UserName
                txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else '//更新設定

                txtModiftUser.Text = UserName
                txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If

            .Rows(0).Item("CreateUser") = Me.TxtCreateUser.Text
            ' Val of an empty box gives 0, so any date box that has never been stamped is written
            ' as 0.
            .Rows(0).Item("CreateDate") = Val(Me.txtCreateDate.Text)
            .Rows(0).Item("ModifyUser") = Me.txtModiftUser.Text
            .Rows(0).Item("ModifyDate") = Val(Me.txtModifyDate.Text)
            .Rows(0).EndEdit()

        End With
    End Sub

    ''' <summary>
    ''' The list grid shows only the slip number and its explanation. With Programmatic sort mode,
    ''' clicking a header does not sort the rows by itself.
    ''' </summary>
    Public Overrides Sub SetGridList()

        '將 Main 的資料呈現在Grid

        With dgListGrid
            .AutoGenerateColumns = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .MultiSelect = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowTemplate.Height = 25


            Dim colID As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With colID
                .DataPropertyName = "ProductAdjuctmentNo"
                .HeaderText = "調整單號"
                .Name = "ProductAdjuctmentNo"
                .ReadOnly = True
                .Width = 100
                .SortMode = DataGridViewColumnSortMode.Programmatic
                dgListGrid.Columns.Add(colID)
            End With

            Dim col0 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col0
                .DataPropertyName = "Explain"
                .HeaderText = My.Resources.說明
                .Name = "Explain"
                .ReadOnly = False
                .Width = 200
                .SortMode = DataGridViewColumnSortMode.Programmatic
                dgListGrid.Columns.Add(col0)
            End With
        End With

    End Sub

    Public Overrides Sub SetGridDetail()
        With DGDetails
            ' No new-row placeholder (lines come from the product list): with it, Mono's grid fails to
            ' add an auto-sized column, misplaces the rows added to its table and keeps a blank row.
            .AllowUserToAddRows = False
            .AutoGenerateColumns = False
            ' Lines can be deleted before saving. The gaps this leaves in ItemNo are closed when
            ' ToSave2 renumbers the lines from 1.
            .AllowUserToDeleteRows = True
            .MultiSelect = True
            .RowHeadersWidth = 23
            .RowTemplate.Height = 25
            Dim col1 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col1
                .DataPropertyName = "ItemNo"
                .HeaderText = My.Resources.項次
                .Name = "ItemNo"
                ' ItemNo is read-only because to填入明細 assigns it and ToSave2 reassigns it.
                .ReadOnly = True
                .Width = 40
                DGDetails.Columns.Add(col1)
            End With

            Dim col2 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col2
                .DataPropertyName = "ProductNo"
                .HeaderText = My.Resources.產品代號
                .Name = "ProductNo"
                .ReadOnly = False
                .Width = 80
                DGDetails.Columns.Add(col2)
            End With

            Dim col3 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col3
                .DataPropertyName = "ProductName"
                .HeaderText = My.Resources.產品名稱
                .Name = "ProductName"
                .ReadOnly = True
                .Width = 220
                DGDetails.Columns.Add(col3)
            End With


            Dim col7 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col7
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "Unit"
                .HeaderText = My.Resources.單位
                .Name = "Unit"
                .ReadOnly = False
                DGDetails.Columns.Add(col7)
            End With

            Dim col8 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col8
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "StockPlace"
                .HeaderText = "庫存地點"
                .Name = "StockPlace"
                .ReadOnly = True
                DGDetails.Columns.Add(col8)
            End With

            Dim col6 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col6
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "OriginalReserve"
                .HeaderText = My.Resources.原庫存數
                .Name = "OriginalReserve"
                ' The original stock is filled from Get產品庫存餘額 when the line is added, so it cannot
                ' be typed in.
                .ReadOnly = True
                DGDetails.Columns.Add(col6)
            End With

            Dim col4 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col4
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "AfterAdjustmentReserve"
                .HeaderText = My.Resources.調整後數量
                .Name = "AfterAdjustmentReserve"
                ' This is the only quantity the user enters. On save it replaces the product's
                ' stock outright, and 計算 derives Difference from it.
                .ReadOnly = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGDetails.Columns.Add(col4)
            End With

            Dim col5 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col5
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "Difference"
                .HeaderText = My.Resources.差值
                .Name = "Difference"
                .ReadOnly = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGDetails.Columns.Add(col5)
            End With

            Dim col9 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col9
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .DataPropertyName = "Explain1"
                .HeaderText = My.Resources.備註
                .Width = 250
                .Name = "Explain1"
                .ReadOnly = False
                DGDetails.Columns.Add(col9)
            End With


        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the listing query from the two date pickers, the ComboBox4 status filter and the
    ''' ComboBox1 sort choice, then loads it through S001_Load載入清單.
    ''' </summary>
    Public Overrides Function 重新整理() As Boolean
        ' During loading the function returns the default False without running any query.
        If StartFlage Then Exit Function
        '讀取明細
        Dim filter As String = ""

        ' Both bounds are formatted as yyyyMMdd digits and compared as numbers with the numeric
        ' CreateDate. Both ends are inclusive, so a slip created on the end day is listed.
        Dim fromDate As String = Format(DateTimePicker1.Value, "yyyyMMdd")
        Dim theToDate As String = Format(DateTimePicker2.Value, "yyyyMMdd")
        If Me.ComboBox4.Text = "" Then
            filter = ""
        Else
            ' Each single quote in the status is doubled so that it stays inside the SQL literal.
            ' For example, O'K becomes 'O''K'.
            filter = "AND PurchaseCondition ='" & Replace(Me.ComboBox4.Text.ToString, "'", "''") & "'"
        End If
        Dim Order As String
        ' The text "盤點單號" or an empty text orders the list by slip number. Any other text orders
        ' it by explanation.
        Select Case ComboBox1.Text.ToString
            Case "盤點單號", ""
                Order = " ORDER BY ProductAdjuctmentNo"
            Case Else
                Order = " ORDER BY Explain"
        End Select
        ' ListSqlSTR is kept so that ToSave2 can reload the same listing after a new slip is
        ' saved.
        ListSqlSTR = "select D025_ProductInventoryingAdjustment_Main.* from D025_ProductInventoryingAdjustment_Main" & _
                     " WHERE  (CreateDate>=" & fromDate & _
                     " AND CreateDate <=" & theToDate & ") " & filter & Order

        S001_Load載入清單(ListSqlSTR)
        Return True


    End Function

    ''' <summary>
    ''' The number comes from 取得新編號 with this form's table, key field and the "PJ" prefix.
    ''' </summary>
    Public Overrides Function GetNewId() As String
        Return 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)

    End Function

    ''' <summary>
    ''' After a cancel, the view returns to the first tab.
    ''' </summary>
    Public Overrides Sub AfterCancel()

        TabControl1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' 計算 is called with its default index of 0, so only the first detail line's difference is
    ''' recomputed here.
    ''' </summary>
    Public Overrides Sub AfterEdit()

        計算()

    End Sub

    ''' <summary>
    ''' The product list is loaded before the tab control is revealed. The view then switches to the
    ''' third tab, where products are picked.
    ''' </summary>
    Public Overrides Sub AfterAddNew()
        讀入產品清單()
        If TabControl1.Visible = False Then
            TabControl1.Visible = True
            SplitContainer1.Panel1Collapsed = False
        End If
        Me.TabControl1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Changing the sort choice reloads the product list in the new order, except while the form is
    ''' loading.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If StartFlage Then Exit Sub
        讀入產品清單()
    End Sub

    ''' <summary>
    ''' Loads every product's number, name and specification into dtAddNewBrowse, which is the
    ''' source for the picker grid. Any error is shown in a message box. The method always ends by
    ''' clearing StartFlage.
    ''' </summary>
    Public Sub 讀入產品清單()
        Dim Order As String = ""
        Select Case Me.ComboBox3.Text
            Case "產品代號"
                Order = " ORDER BY ProductNo "
            Case "產品名稱"
                Order = " ORDER BY ProductName"
            ' Any text other than the two known choices falls back to ordering by product number.
            Case Else
                Order = " ORDER BY ProductNo "
        End Select
        Dim mySQL = "SELECT ProductNo,ProductName,Specifications" & _
                    " FROM D005_ProductManager " & Order
        ' Rows left from an earlier load are cleared before GetDataTable fills the "ProductList"
        ' table again.
        If Not dtAddNewBrowse Is Nothing Then
            dtAddNewBrowse.Clear()
        End If

        Dim dvProd As DataView
        Try
            dtAddNewBrowse = GetDataTable(mySQL, Ds, "ProductList")

            Me.dgDeliveryList.DataSource = dtAddNewBrowse.DefaultView
            If dtAddNewBrowse.Rows.Count > 0 Then
                dvProd = Me.dgDeliveryList.DataSource
                Me.dgDeliveryList.DataSource = dvProd
                Me.dgDeliveryList.Refresh()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
        StartFlage = False
    End Sub

    ''' <summary>
    ''' Sets Difference to the adjusted quantity minus the original stock, rounded by RoundA. For
    ''' example, adjusted 12 and original 10.5 give 1.5.
    ''' </summary>
    Public Overrides Sub 計算(Optional ByVal CountIndex As Integer = 0)
        ' A database null cell is not Nothing, so the check does not catch it. Its text is empty
        ' and Val gives 0, so a fresh line shows the negative of its original stock.
        If DGDetails.Rows(CountIndex).Cells("AfterAdjustmentReserve").Value Is Nothing Then
            Exit Sub
        End If
        DGDetails.Rows(CountIndex).Cells("Difference").Value = RoundA(Val(DGDetails.Rows(CountIndex).Cells("AfterAdjustmentReserve").Value.ToString) - Val(DGDetails.Rows(CountIndex).Cells("OriginalReserve").Value.ToString), 2, 0)

    End Sub

    ''' <summary>
    ''' Appends the product that is current in the picker grid as a new line, looks up its stock and
    ''' computes its difference. The picker grid must have a current row for this to work.
    ''' </summary>
    Public Overrides Sub to填入明細()
        Ds.Tables("Details").Rows.Add()
        Dim iindex As Integer = Ds.Tables("Details").Rows.Count - 1
        With Me.Ds.Tables("Details")
            ' The zero-based index is only a provisional item number. ToSave2 renumbers the lines
            ' from 1.
            .Rows(iindex).Item("ItemNo") = iindex
            .Rows(iindex).Item("ProductNo") = dgDeliveryList.Rows(dgDeliveryList.CurrentRow.Index).Cells("ProductNo").Value.ToString
            .Rows(iindex).Item("ProductName") = dgDeliveryList.Rows(dgDeliveryList.CurrentRow.Index).Cells("ProductName").Value.ToString
            .Rows(iindex).Item("OriginalReserve") = Get產品庫存餘額(dgDeliveryList.Rows(dgDeliveryList.CurrentRow.Index).Cells("ProductNo").Value.ToString)
        End With
        計算(iindex)
    End Sub

    ''' <summary>
    ''' A saved slip has already overwritten product stock, so edits are refused. Corrections go
    ''' through a new slip.
    ''' </summary>
    Public Overrides Function BeforeEdit() As Boolean
        MsgBox("調整單不可修改，請開新的調整單。")
        Return False
    End Function

    Public Overrides Function BeforeAddNew() As Boolean
        ' Adding is allowed only when GetUserAdmission grants the "產品盤點" add right.
        If GetUserAdmission("產品盤點", "", "iAddNew", True) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returning False stops the delete, so every saved adjustment stays on record.
    ''' </summary>
    Public Overrides Function BeforeDelete() As Boolean
        MsgBox("產品盤點調整單，不可刪除，請開新的調整單調整數量。")
        Return False
    End Function

    ''' <summary>
    ''' Returning False stops printing for a single slip.
    ''' </summary>
    Public Overrides Function BeforePrint() As Boolean

        MsgBox("單筆盤點調整單無需列印，請列印調整報表。")
        Return False

    End Function
    Private Sub F010_產品盤點調整_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' MyTableStatus is "0" once ToSave2 finishes, so a saved slip closes without asking. Any
        ' other status asks for confirmation, with No as the default button.
        If MyTableStatus <> "0" Then
            If MessageBox.Show(My.Resources.資料尚未儲存仍要離開本作業嗎, My.Resources.資料未儲存, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If

        End If
        F000_StarForm.Close()
        F000_StarForm.Dispose()
    End Sub


    ''' <summary>
    ''' Acts on the status shown in txtBOX8. An approved slip only gets a notice. A pending slip
    ''' needs confirmation before the request is sent again. Otherwise a message dialog opens and
    ''' the slip's PurchaseCondition is set to the pending-approval text.
    ''' </summary>
    Public Overrides Sub 申請()
        Dim str As String
        Dim Temp As String = Me.txtBOX8.Text.ToString
        Select Case Temp
            Case "已核准", "已核准"
                MsgBox(My.Resources.此筆採購單已經核准過了不需要再次申請)
            Case Else
                Select Case Temp
                    Case "待審中", "待核准", "待審中", "待核准"
                        If MsgBox(My.Resources.本筆採購單已經申請過了是否再次發出申請, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                End Select
                '*******************//
                Dim tem As New F004_新增留言
                tem.TextBox1.Text = My.Resources.採購單號 & ": " & MyID & "已經建立， 等待您的核准?"
                tem.ShowDialog()

                '********************//
                str = "Update D025_ProductInventoryingAdjustment_Main SET PurchaseCondition='" & My.Resources.待核准 & "' WHERE ProductAdjuctmentNo='" & MyID & "'"
                Call SqlCommandFun(str)
        End Select

    End Sub


    ''' <summary>
    ''' Sets up the product picker grid. Its column names are the ones to填入明細 uses to read the
    ''' current row's cells.
    ''' </summary>
    Public Overrides Sub SetGrid3()

        With dgDeliveryList
            .AutoGenerateColumns = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .MultiSelect = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowTemplate.Height = 25

            Dim col2 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col2
                .DataPropertyName = "ProductNo"
                .HeaderText = My.Resources.產品代號
                .Name = "ProductNo"
                .ReadOnly = True
                .Width = 80
                .SortMode = DataGridViewColumnSortMode.Programmatic
                dgDeliveryList.Columns.Add(col2)
            End With


            Dim col3 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col3
                .DataPropertyName = "ProductName"
                .HeaderText = My.Resources.產品名稱
                .Name = "ProductName"
                .ReadOnly = True
                .Width = 150
                .SortMode = DataGridViewColumnSortMode.Programmatic
                dgDeliveryList.Columns.Add(col3)
            End With

            Dim col4 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
            With col4
                .DataPropertyName = "Specifications"
                .HeaderText = My.Resources.規格
                .Name = "Specifications"
                .ReadOnly = True
                .Width = 150
                .SortMode = DataGridViewColumnSortMode.Programmatic
                dgDeliveryList.Columns.Add(col4)
            End With


        End With


    End Sub
    ''' <summary>
    ''' Saves the slip. On the SqlClient or the OleDb branch, the steps and the transaction order
    ''' are the same.
    ''' </summary>
    Public Overrides Sub ToSave2()

        ' Nothing is saved unless BeforeEndEdit returns True. Validate commits the focused
        ' control's pending edit into the bound row before the rows are read.
        If BeforeEndEdit() Then
            Validate() '結束輸入才呼叫 bindingContext.
            If SqlVerFlag Then
                Dim MainCB As Object
                Dim DetilCB As Object
                ' The command builders derive update, insert and delete commands from each
                ' adapter's select. Passing True names the parameters after the columns.
                MainCB = New SqlClient.SqlCommandBuilder(MainDa)
                DetilCB = New SqlClient.SqlCommandBuilder(DetilAd)
                MainDa.UpdateCommand = MainCB.GetUpdateCommand(True)
                MainDa.InsertCommand = MainCB.GetInsertCommand(True)
                MainDa.DeleteCommand = MainCB.GetDeleteCommand(True)
                DetilCB = New SqlClient.SqlCommandBuilder(DetilAd)
                DetilAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
                DetilAd.InsertCommand = DetilCB.GetInsertCommand(True)
                DetilAd.DeleteCommand = DetilCB.GetDeleteCommand(True)
                Dim MyTrans As System.Data.SqlClient.SqlTransaction
                ' Every generated command is enlisted in the transaction. SqlClient refuses to run
                ' a command on a connection that has a pending local transaction unless the
                ' command carries it.
                MyTrans = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)
                MainDa.UpdateCommand.Transaction = MyTrans
                MainDa.InsertCommand.Transaction = MyTrans
                MainDa.DeleteCommand.Transaction = MyTrans
                DetilAd.UpdateCommand.Transaction = MyTrans
                DetilAd.InsertCommand.Transaction = MyTrans
                DetilAd.DeleteCommand.Transaction = MyTrans
                Dim TempStr As String
                Try
                    ' The new number is taken inside the transaction, before the lines are
                    ' stamped, so the header and every line share it.
                    If beAddNew Then
                        txtID.Text = GetNewId()
                        MyID = txtID.Text
                    End If
                    ' Each line is renumbered from 1 and given the slip number. For example, lines
                    ' numbered 0, 1 and 2 become 1, 2 and 3.
                    For i = 0 To Ds.Tables("Details").Rows.Count - 1
                        With Ds.Tables("Details")
                            .Rows(i).BeginEdit()
                            .Rows(i).Item("ItemNo") = i + 1
                            .Rows(i).Item(Me.DetialIDFieldName) = MyID
                            .Rows(i).EndEdit()
                            ' The product's stock is set to the adjusted quantity, not shifted by
                            ' the difference. For example, stock 10 adjusted to 8 becomes 8. An
                            ' empty adjusted quantity makes ToSqlNumber throw, and the catch then
                            ' rolls back.
                            TempStr = "Update D005_ProductManager Set StockSurplusQuantity=" & ToSqlNumber(.Rows(i).Item("AfterAdjustmentReserve")) & " Where ProductNo='" & Replace(.Rows(i).Item("ProductNo").ToString, "'", "''") & "'"
                            If SqlCommandFun交易(TempStr, TelverelConn, MyTrans) = False Then
                                ' A failed stock update rolls back and leaves at once. The edit
                                ' state and the flags below are left unchanged, so the slip stays
                                ' open for another try.
                                MyTrans.Rollback()
                                Exit Sub
                            End If
                        End With
                    Next
                    DetilAd.AcceptChangesDuringUpdate = False  ' the lines are accepted only after the commit, so a save rolled back writes them again
                    ' The lines are written first. SaveMain then fills the header row, and the
                    ' header is written last, all inside the same transaction.
                    DetilAd.Update(Ds, "Details")
                    Call SaveMain()
                    MainDa.Update(DtEdit)
                    MyTrans.Commit()
                    Ds.Tables("Details").AcceptChanges()
                    AfterCancelEdit()
                    ' Only a new slip reloads the stored listing query and opens the just-saved
                    ' number. TempStr is reused here to hold that number.
                    If beAddNew Then
                        TempStr = MyID
                        S001_Load載入清單(ListSqlSTR)
                        OpenMdb(TempStr)
                        TabControl1.SelectedIndex = 0
                    End If
                    beAddNew = False
                    beEdit = False

                    ' Marks the data as saved. FormClosing checks this status before it asks for
                    ' confirmation.
                    MyTableStatus = "0"
                    ControlsStatus(False)

                Catch ex As Exception
                    MyTrans.Rollback()
                    MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Constraint checking on Ds is switched back on whether the save succeeds or
                    ' fails.
                    Ds.EnforceConstraints = True
                End Try
            Else
                Dim MainCB As Object
                Dim DetilCB As Object
                MainCB = New OleDb.OleDbCommandBuilder(MainOledbDa)
                DetilCB = New OleDb.OleDbCommandBuilder(DetilOledbAd)
                MainOledbDa.UpdateCommand = MainCB.GetUpdateCommand(True)
                MainOledbDa.InsertCommand = MainCB.GetInsertCommand(True)
                MainOledbDa.DeleteCommand = MainCB.GetDeleteCommand(True)
                DetilCB = New OleDb.OleDbCommandBuilder(DetilOledbAd)
                DetilOledbAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
                DetilOledbAd.InsertCommand = DetilCB.GetInsertCommand(True)
                DetilOledbAd.DeleteCommand = DetilCB.GetDeleteCommand(True)
                Dim MyTrans As System.Data.OleDb.OleDbTransaction
                MyTrans = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)
                MainOledbDa.UpdateCommand.Transaction = MyTrans
                MainOledbDa.InsertCommand.Transaction = MyTrans
                MainOledbDa.DeleteCommand.Transaction = MyTrans
                DetilOledbAd.UpdateCommand.Transaction = MyTrans
                DetilOledbAd.InsertCommand.Transaction = MyTrans
                DetilOledbAd.DeleteCommand.Transaction = MyTrans
                Dim TempStr As String
                Try
                    If beAddNew Then
                        ' Calls 取得新編號 with the same arguments that GetNewId uses.
                        txtID.Text = 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)
                        MyID = txtID.Text
                    End If
                    For i = 0 To Ds.Tables("Details").Rows.Count - 1
                        With Ds.Tables("Details")
                            .Rows(i).BeginEdit()
                            .Rows(i).Item("ItemNo") = i + 1
                            .Rows(i).Item(Me.DetialIDFieldName) = MyID
                            .Rows(i).EndEdit()
                            TempStr = "Update D005_ProductManager Set StockSurplusQuantity=" & ToSqlNumber(.Rows(i).Item("AfterAdjustmentReserve")) & " Where ProductNo='" & Replace(.Rows(i).Item("ProductNo").ToString, "'", "''") & "'"
                            If SqlCommandFun交易(TempStr, OledbConn, MyTrans) = False Then
                                MyTrans.Rollback()
                                Exit Sub
                            End If
                        End With
                    Next
                    DetilOledbAd.AcceptChangesDuringUpdate = False  ' the lines are accepted only after the commit, so a save rolled back writes them again
                    DetilOledbAd.Update(Ds, "Details")
                    Call SaveMain()
                    MainOledbDa.Update(DtEdit)
                    MyTrans.Commit()
                    Ds.Tables("Details").AcceptChanges()

                    AfterCancelEdit()
                    If beAddNew Then
                        TempStr = MyID
                        S001_Load載入清單(ListSqlSTR)
                        OpenMdb(TempStr)
                        TabControl1.SelectedIndex = 0
                    End If
                    beAddNew = False
                    beEdit = False

                    MyTableStatus = "0"
                    ControlsStatus(False)

                Catch ex As Exception
                    MyTrans.Rollback()
                    MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Ds.EnforceConstraints = True
                End Try
            End If
        End If
        ' The buttons are refreshed on every outcome, including a refused or rolled-back save.
        SetButtons()
    End Sub

    ''' <summary>
    ''' Reads the value under the current culture and writes it with the invariant culture, so SQL
    ''' always gets a dot as the decimal point. For example, "1,5" under a comma culture becomes
    ''' 1.5. A DBNull or non-numeric value throws an exception.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal value As Object) As String
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub 讀取預設程式設定()


    End Sub

    Public Sub New()

        MyBase.New()

        ' The UI culture is set before InitializeComponent, so resource texts load in the language
        ' named by LanguageID.
        If LanguageID <> "" Then

            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LanguageID)

        End If
        '此為設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

End Class
