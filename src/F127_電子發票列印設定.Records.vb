' Runs the record actions of a form that edits one print layout at a time: add, edit, save,
' delete, cancel, move first/previous/next/last, print and close. SqlVerFlag picks the store for
' every action: SQL Server goes through MainDa and TelverelConn, and an Access file goes through
' MainOledbDa and OledbConn. OpenMdb loads one record into DtEdit and the controls, and
' navigation, the save of a new record and cancel all end there. MyTableStatus ("0" browse, "1"
' adding, "2" editing), beAddNew, beEdit and OldID carry the edit state between the button
' handlers, and ControlsStatus switches the toolbar between its browse and edit sets. Saves and
' deletes run the adapter update inside a ReadCommitted transaction that is committed or rolled
' back as a whole.
Imports System.Data.OleDb

Partial Public Class F127_電子發票列印設定
    Inherits System.Windows.Forms.Form

    Public Overridable Function DeleteData() As Boolean
        ' Validate first, so a value still being typed in the focused control is pushed through
        ' before the row is removed.
        Me.Validate()

        If SqlVerFlag Then
            ' A fresh command builder makes all three commands from the adapter's SELECT. True in
            ' each call names the parameters after the columns.
            Dim cb As Object = New SqlClient.SqlCommandBuilder(MainDa)
            MainDa.UpdateCommand = cb.GetUpdateCommand(True)
            MainDa.InsertCommand = cb.GetInsertCommand(True)
            MainDa.DeleteCommand = cb.GetDeleteCommand(True)

            ' 開始交易處理 **************************
            Dim trans As SqlClient.SqlTransaction

            ' 設定交易處理 *************************
            trans = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Assign transaction object for a pending local transaction
            MainDa.UpdateCommand.Transaction = trans
            ' All three commands need the transaction, not just the delete one. SqlClient refuses
            ' to run a command without it on a connection that has a pending local transaction.
            MainDa.InsertCommand.Transaction = trans
            MainDa.DeleteCommand.Transaction = trans

            Try
                ' DtEdit must hold at least one row. On an empty form Rows(0) throws, the Catch
                ' rolls back and the message is shown.
                DtEdit.Rows(0).Delete()
                ' Update sends the row marked Deleted as a DELETE through DeleteCommand. It runs
                ' before Commit, so a failure here leaves the table unchanged.
                MainDa.Update(DtEdit)
                trans.Commit()   ' 認可交易處理
                ' The list is reloaded only for a record added in this session. Otherwise the
                ' state flags are reset and the toolbar returns to its browse set.
                AfterCancelEdit()
                If beAddNew Then
                    S001_Load載入清單(ListSqlSTR)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                MyTableStatus = "0"
                ControlsStatus(False)
            Catch ex As Exception
                trans.Rollback()
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                '取消交易
            Finally
                ' Runs on both success and failure, so EnforceConstraints on Ds is always True
                ' when the method leaves.
                Ds.EnforceConstraints = True
            End Try
        Else
            Dim cb As Object = New OleDbCommandBuilder(MainOledbDa)
            MainOledbDa.UpdateCommand = cb.GetUpdateCommand(True)
            MainOledbDa.InsertCommand = cb.GetInsertCommand(True)
            MainOledbDa.DeleteCommand = cb.GetDeleteCommand(True)

            ' 開始交易處理 **************************
            Dim trans As System.Data.OleDb.OleDbTransaction

            ' 設定交易處理 *************************
            trans = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Assign transaction object for a pending local transaction
            MainOledbDa.UpdateCommand.Transaction = trans
            MainOledbDa.InsertCommand.Transaction = trans
            MainOledbDa.DeleteCommand.Transaction = trans

            Try
                ' Same steps as the SQL Server branch, but with the OleDb adapter and the Access
                ' connection.
                DtEdit.Rows(0).Delete()
                MainOledbDa.Update(DtEdit)
                trans.Commit()   ' 認可交易處理
                AfterCancelEdit()
                If beAddNew Then
                    S001_Load載入清單(ListSqlSTR)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                MyTableStatus = "0"
                ControlsStatus(False)
            Catch ex As Exception
                trans.Rollback()   '取消交易
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Ds.EnforceConstraints = True
            End Try
        End If


        Return True
    End Function

    Private Sub bnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddNew.Click
        ' AfterAddNew runs even when BeforeAddNew inside ToAddNew said no and nothing was added.
        ToAddNew()
        AfterAddNew()
    End Sub

    Private Sub bnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnEdit.Click
        ' ToEdit itself checks nothing, so BeforeEdit is the only gate before edit mode.
        If BeforeEdit() Then
            ToEdit()
        End If
    End Sub


    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        ' ToSave2 runs only when BeforeEndEdit returns True.
        If BeforeEndEdit() Then
            ToSave2()
        End If
    End Sub

    Public Overridable Sub ToSave2()
        Try
            ' Pushes the focused control's pending value through before the number is taken and
            ' the duplicate check runs.
            Me.Validate()
            If beAddNew Then
                ' Only a new record is numbered, and only here at save time. ToAddNew left a
                ' placeholder in the key column.
                txtID.Text = 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)
                MyID = txtID.Text
            End If

            ' Stops before any transaction opens. The form stays in edit mode, so the user can
            ' still cancel or retry.
            If MyID = "" Then
                MsgBox("無單據編號。")
                Exit Sub
            End If

            ' Passes the row's Tsn so the check can leave out the row being saved. A new row has
            ' no Tsn yet: DBNull.ToString gives "" and Val("") gives 0.
            If 編號是否重複(MyTableName, MyIDFieldName, "Tsn", MyID, Val(DtEdit.Rows(0).Item("Tsn").ToString)) Then
                MsgBox("編號重複")
                Exit Sub
            End If

            If SqlVerFlag Then
                Dim cb As Object = New SqlClient.SqlCommandBuilder(MainDa)
                MainDa.UpdateCommand = cb.GetUpdateCommand(True)
                MainDa.InsertCommand = cb.GetInsertCommand(True)
                MainDa.DeleteCommand = cb.GetDeleteCommand(True)

                ' 開始交易處理 **************************
                Dim trans As SqlClient.SqlTransaction

                ' 設定交易處理 *************************
                trans = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)

                ' Assign transaction object for a pending local transaction
                MainDa.UpdateCommand.Transaction = trans
                MainDa.InsertCommand.Transaction = trans
                MainDa.DeleteCommand.Transaction = trans

                Try
                    ' SaveMain1 runs inside the transaction's Try, so an exception from it also
                    ' rolls back and shows the message.
                    SaveMain1()
                    MainDa.Update(DtEdit)
                    trans.Commit()   ' 認可交易處理
                    AfterCancelEdit()
                    If beAddNew Then
                        ' Keep the number, because S001_Load載入清單 calls OpenMdb on the grid's
                        ' current row, and that overwrites MyID.
                        Dim tmpID As String = MyID
                        S001_Load載入清單(ListSqlSTR)
                        ' Reopens the record just saved, not whichever row the refreshed list put
                        ' first.
                        Me.OpenMdb(tmpID)
                        TabControl1.SelectedIndex = 0
                    End If
                    beAddNew = False
                    beEdit = False
                    ' With ControlsStatus(False), the browse buttons are shown again and Save and
                    ' Cancel are hidden.
                    MyTableStatus = "0"

                    '設定成可編輯狀態
                    ControlsStatus(False)

                Catch ex As Exception
                    trans.Rollback()   '取消交易
                    MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Finally
                    Ds.EnforceConstraints = True
                End Try
            Else
                Dim cb As Object = New OleDbCommandBuilder(MainOledbDa)
                MainOledbDa.UpdateCommand = cb.GetUpdateCommand(True)
                MainOledbDa.InsertCommand = cb.GetInsertCommand(True)
                MainOledbDa.DeleteCommand = cb.GetDeleteCommand(True)

                ' 開始交易處理 **************************
                Dim trans As System.Data.OleDb.OleDbTransaction

                ' 設定交易處理 *************************
                trans = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)

                ' Assign transaction object for a pending local transaction
                MainOledbDa.UpdateCommand.Transaction = trans
                MainOledbDa.InsertCommand.Transaction = trans
                MainOledbDa.DeleteCommand.Transaction = trans
                Try
                    ' Same save steps as the SQL Server branch, against the Access adapter and
                    ' connection.
                    SaveMain1()
                    MainOledbDa.Update(DtEdit)
                    trans.Commit()   ' 認可交易處理
                    AfterCancelEdit()
                    If beAddNew Then
                        Dim tmpID As String = MyID
                        S001_Load載入清單(ListSqlSTR)
                        Me.OpenMdb(tmpID)
                        TabControl1.SelectedIndex = 0
                    End If
                    beAddNew = False
                    beEdit = False
                    MyTableStatus = "0"

                    '設定成可編輯狀態
                    ControlsStatus(False)
                Catch ex As Exception
                    trans.Rollback()   '取消交易
                    MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Ds.EnforceConstraints = True
                End Try
            End If
            ' Exit Sub on a missing or duplicate number skips this, and so does an error caught by
            ' the outer Catch below.
            SetButtons()
        Catch ex As Exception
            ' Reports errors from numbering or the duplicate check, which run outside the
            ' transaction.
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub bnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnMoveFirst.Click
        Dim Rtn As String, tmpSqlStr As Object
        If BeforeScroll() Then
            Try
                ' MIN always returns one row. On an empty table its value is DBNull, and ToString
                ' turns that into "".
                tmpSqlStr = "SELECT MIN(" & MyIDFieldName & ") AS ID FROM " & MyTableName
                If SqlVerFlag Then
                    Dim mCmd As New SqlClient.SqlCommand
                    Using mConn As New SqlClient.SqlConnection(PrivomexSourceString)
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        mConn.Open()
                        Rtn = mCmd.ExecuteScalar.ToString
                    End Using
                Else
                    Dim mCmd As New OleDbCommand
                    Dim DBConnectionStringBuilder As New OleDbConnectionStringBuilder
                    ' The Access path builds a Jet connection string around the file path in
                    ' PrivomexSourceString.
                    DBConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
                    ' For Access, PrivomexSourceString is used as the database file path. On SQL
                    ' Server it is the whole connection string.
                    DBConnectionStringBuilder.DataSource = PrivomexSourceString

                    Using mConn As New OleDbConnection(DBConnectionStringBuilder.ConnectionString)
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        mConn.Open()
                        Rtn = mCmd.ExecuteScalar.ToString
                    End Using
                End If

                ' A String equals Nothing when it is empty, so an empty table ("" from DBNull)
                ' leaves the current record as it is.
                If Rtn <> Nothing Then
                    OpenMdb(Rtn)
                    MyTableStatus = "0"
                    AfterScroll()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            SetButtons()
        End If
    End Sub


    Private Sub bnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnMovePrevious.Click
        Dim Rtn As String, tmpSqlStr As Object
        If BeforeScroll() Then
            Try
                ' Gets the nearest lower number in the database's ordering of the ID column. With
                ' MyID "" there is nothing lower, so no move happens.
                tmpSqlStr = "SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & _
                                        " WHERE " & MyIDFieldName & " < @ID" & _
                                        " ORDER BY " & MyIDFieldName & " DESC"
                If SqlVerFlag Then
                    Dim mCmd As New SqlClient.SqlCommand
                    Using mConn As New SqlClient.SqlConnection(PrivomexSourceString)
                        mConn.Open()
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        ' A Nothing MyID would give a parameter with no value, which ADO.NET
                        ' rejects, so it is sent as "".
                        mCmd.Parameters.AddWithValue("@ID", If(MyID, ""))
                        ' ExecuteScalar returns Nothing when no row matches, and then Rtn stays
                        ' Nothing.
                        Rtn = mCmd.ExecuteScalar
                    End Using
                Else
                    Dim mCmd As New OleDbCommand
                    Dim DBConnectionStringBuilder As New OleDbConnectionStringBuilder
                    DBConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
                    DBConnectionStringBuilder.DataSource = PrivomexSourceString

                    Using mConn As New OleDbConnection(DBConnectionStringBuilder.ConnectionString)
                        mConn.Open()
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        ' OleDb fills parameters by position, so this single value fills the one
                        ' @ID marker.
                        mCmd.Parameters.AddWithValue("@ID", If(MyID, ""))
                        Rtn = mCmd.ExecuteScalar
                    End Using
                End If

                ' No lower record means Rtn is Nothing, and the form stays where it is.
                If Rtn <> Nothing Then
                    OpenMdb(Rtn)
                    MyTableStatus = "0"
                    AfterScroll()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SetButtons()
        End If
    End Sub

    Private Sub bnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnMoveNext.Click
        Dim Rtn As String, tmpSqlStr As Object

        If BeforeScroll() Then
            Try
                ' On an empty form (MyID "" or Nothing) there is nothing to step from, so no query
                ' runs.
                If MyID <> Nothing Then
                    ' Mirror of the previous button: the smallest number above MyID, in ascending
                    ' order.
                    tmpSqlStr = "SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & _
                                        " WHERE " & MyIDFieldName & " > @ID" & _
                                        " ORDER BY " & MyIDFieldName

                    If SqlVerFlag Then
                        Dim mCmd As New SqlClient.SqlCommand
                        Using mConn As New SqlClient.SqlConnection(PrivomexSourceString)
                            mCmd.CommandText = tmpSqlStr
                            mCmd.Connection = mConn
                            mCmd.Parameters.AddWithValue("@ID", If(MyID, ""))
                            mConn.Open()
                            Rtn = mCmd.ExecuteScalar
                        End Using
                    Else
                        Dim mCmd As New OleDbCommand
                        Dim DBConnectionStringBuilder As New OleDbConnectionStringBuilder
                        DBConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
                        DBConnectionStringBuilder.DataSource = PrivomexSourceString

                        Using mConn As New OleDbConnection(DBConnectionStringBuilder.ConnectionString)
                            mCmd.CommandText = tmpSqlStr
                            mCmd.Connection = mConn
                            mCmd.Parameters.AddWithValue("@ID", If(MyID, ""))
                            mConn.Open()
                            Rtn = mCmd.ExecuteScalar
                        End Using
                    End If

                    If Rtn <> Nothing Then
                        ' FillData gets the number being left, and then OpenMdb loads the next
                        ' one.
                        FillData(MyID)
                        OpenMdb(Rtn)
                        MyTableStatus = "0"
                        AfterScroll()
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
        ' Sits outside the BeforeScroll check, so the buttons are refreshed even when the scroll
        ' was refused.
        SetButtons()
    End Sub

    Private Sub bnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnMoveLast.Click
        Dim Rtn As String, tmpSqlStr As Object
        If BeforeScroll() Then
            ' MAX already yields a single row, so TOP 1 changes nothing. On an empty table the
            ' value is DBNull, which becomes "".
            tmpSqlStr = "SELECT TOP 1 MAX(" & MyIDFieldName & ") AS ID FROM " & MyTableName

            Try
                If SqlVerFlag Then
                    Dim mCmd As New SqlClient.SqlCommand
                    Using mConn As New SqlClient.SqlConnection(PrivomexSourceString)
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        mConn.Open()
                        Rtn = mCmd.ExecuteScalar.ToString
                    End Using
                Else
                    Dim mCmd As New OleDbCommand
                    Dim DBConnectionStringBuilder As New OleDbConnectionStringBuilder
                    DBConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
                    DBConnectionStringBuilder.DataSource = PrivomexSourceString

                    Using mConn As New OleDbConnection(DBConnectionStringBuilder.ConnectionString)
                        mCmd.CommandText = tmpSqlStr
                        mCmd.Connection = mConn
                        mConn.Open()
                        Rtn = mCmd.ExecuteScalar.ToString
                    End Using
                End If

                ' Empty table: Rtn is "", which equals Nothing, so nothing is opened.
                If Rtn <> Nothing Then
                    OpenMdb(Rtn)
                    MyTableStatus = "0"
                    AfterScroll()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SetButtons()
        End If
    End Sub

    Private Sub F127_電子發票列印設定_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both settings are written before the prompt, so they are kept even when the close is
        ' then cancelled.
        My.Settings.PD_SplitterDistance = SplitContainer1.SplitterDistance
        If CombSort.Text.Trim <> "" Then
            My.Settings.MT_ListSort = CombSort.Text.Trim
        End If

        ' Any status other than "0" (adding or editing) asks first. Button2, No, is the default,
        ' so pressing Enter keeps the form open.
        If MyTableStatus <> "0" Then
            If MessageBox.Show("資料尚未儲存仍要離開本作業嗎", "資料未儲存", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End If
    End Sub

    Private Sub FBindingSource_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBindingSource.PositionChanged

    End Sub

    Private Sub bnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnPrint.Click
        ' DoPrint runs only when BeforePrint returns True.
        If BeforePrint() Then
            DoPrint()

        End If
    End Sub

    ''' <summary>
    ''' InEditFlag True shows only Save and Cancel. False shows the browse, navigation and record
    ''' buttons. Set_Controls gets the same flag at the end.
    ''' </summary>
    Public Sub ControlsStatus(ByVal InEditFlag As Boolean)
        bnList.Visible = Not InEditFlag
        bnAddNew.Visible = Not InEditFlag
        bnEdit.Visible = Not InEditFlag
        bnSave.Visible = InEditFlag
        bnDelete.Visible = Not InEditFlag
        bnCancel.Visible = InEditFlag
        bnExit.Visible = Not InEditFlag
        bnPrint.Visible = Not InEditFlag

        bnMoveFirst.Visible = Not InEditFlag
        bnMovePrevious.Visible = Not InEditFlag
        bnMoveNext.Visible = Not InEditFlag
        bnMoveLast.Visible = Not InEditFlag
        bnPosition.Visible = Not InEditFlag

        ToolStripLabel1.Visible = Not InEditFlag
        bnSeparator3.Visible = Not InEditFlag
        bnSeparator4.Visible = Not InEditFlag
        bnSeparator1.Visible = Not InEditFlag
        ' When VisibButton is True, the approve and apply buttons stay hidden in both modes.
        If VisibButton Then
            bnApprov.Visible = False
            bnApplyfor.Visible = False
        Else
            bnApprov.Visible = Not InEditFlag
            bnApplyfor.Visible = Not InEditFlag
        End If

        If Not InEditFlag Then
            ' Browse mode uses the darker grey (222, 223, 231) and edit mode the lighter (239,
            ' 239, 239), for the ID box, Panel1 and the form alike.
            txtID.BackColor = Color.FromArgb(222, 223, 231)
            Panel1.BackColor = Color.FromArgb(222, 223, 231)
            Me.BackColor = Color.FromArgb(222, 223, 231)
        Else
            Panel1.BackColor = Color.FromArgb(239, 239, 239)
            txtID.BackColor = Color.FromArgb(239, 239, 239)
            Me.BackColor = Color.FromArgb(239, 239, 239)
        End If
        Set_Controls(InEditFlag)
    End Sub

    Private Sub BnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        ' Three gates in order: BeforeDelete, the user's Yes, then DeleteData's result. LoadData
        ' and 重新整理 run only after all three pass.
        If BeforeDelete() Then
            If MsgBox("確定刪除這筆資料嗎", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If DeleteData() Then
                    LoadData()
                    Call 重新整理()
                End If
            End If
        End If
    End Sub


    Private Sub bnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnExit.Click
        ' Close raises FormClosing, so a form that is adding or editing asks a second question
        ' there.
        If MsgBox("離開嗎", MsgBoxStyle.YesNo, "詢問") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Has no body here. Being Overridable, it can be given one in a derived form.
    ''' </summary>
    Public Overridable Sub ModuleCombo()
    End Sub


    Public Sub FindBildingSource(ByVal customerId As String)
        ' The value goes into the filter expression as written, without quotes. For example, 12
        ' gives the field name followed by "= 12".
        MyBS.Filter = MyIDFieldName + "= " + customerId
    End Sub

    Private Sub bnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnList.Click
        ' Hides the list tab and collapses its splitter panel together, so the detail side takes
        ' the whole width. A second click restores both.
        If TabControl1.Visible = True Then
            TabControl1.Visible = False
            SplitContainer1.Panel1Collapsed = True
        Else
            TabControl1.Visible = True
            SplitContainer1.Panel1Collapsed = False
        End If
    End Sub


    Public Overridable Sub CreateMainAdapter()
        ' Set on MainDa before the flag is checked, so MainDa must already exist even when Access
        ' is used.
        MainDa.MissingSchemaAction = MissingSchemaAction.AddWithKey
        If SqlVerFlag Then
            ' Selects every column of the table, so the command builders can derive update, insert
            ' and delete commands from it.
            MainDa.SelectCommand = New SqlClient.SqlCommand(" SELECT  " & MyTableName & ".* FROM " & MyTableName, TelverelConn)
            Dim cb As New SqlClient.SqlCommandBuilder(MainDa)
        Else
            ' Only the Access adapter is made new here. The SQL Server adapter is reused.
            MainOledbDa = New OleDb.OleDbDataAdapter
            MainOledbDa.SelectCommand = New OleDb.OleDbCommand(" SELECT  " & MyTableName & ".* FROM " & MyTableName, OledbConn)
            ' The builder is not kept, but it stays attached to the adapter. DeleteData and
            ' ToSave2 make their own builders anyway.
            Dim cb As New OleDb.OleDbCommandBuilder(MainOledbDa)
        End If
    End Sub

    Public Property FristNoTxt() As String
        Get
            ' Passed to 取得新編號 as its third argument when a new record is numbered.
            Return fFristNoTxt
        End Get
        Set(ByVal value As String)
            fFristNoTxt = value
        End Set
    End Property

    Public Property MainOledbDa() As OleDb.OleDbDataAdapter
        Get
            Return FMainoledbDa
        End Get
        Set(ByVal value As OleDb.OleDbDataAdapter)
            FMainoledbDa = value
        End Set
    End Property

    Public Property MainDa() As SqlClient.SqlDataAdapter
        Get
            Return FMainDa
        End Get
        Set(ByVal value As SqlClient.SqlDataAdapter)
            FMainDa = value
        End Set
    End Property


    Public Sub S001_Load載入清單(ByVal ST As String)

        ' Empties the old list table before GetDataTable supplies the new one.
        If Not dtBrowse Is Nothing Then dtBrowse.Clear()

        Try
            dtBrowse = GetDataTable(ST, Ds, "Browsers")

            '載入清單
            dgListGrid.DataSource = dtBrowse.DefaultView
            dgListGrid.Refresh()

            '載入表單

            If dtBrowse.Rows.Count > 0 Then
                ' Reads through the DataView the grid is bound to, so the row index matches the
                ' grid's current sort order.
                Dim view As DataView = CType(dgListGrid.DataSource, DataView)
                ' Opens the record in the first column of the grid's current row. If the grid has
                ' no current row, the error is caught and shown.
                OpenMdb(view(dgListGrid.CurrentRow.Index).Item(0).ToString)
            Else
                ' An empty result blanks the form with no current record.
                OpenMdb("")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Sits outside the Try, so the cursor is reset even after an error.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the layout with this number into DtEdit (table "Edit" of Ds) and fills the controls
    ''' from it; a number not found, or "", shows an empty form with no current record. The
    ''' positions go in as text, which 設定讀取字型 and 紙張位置 read back to place the preview.
    ''' </summary>
    Public Sub OpenMdb(ByVal ID As String)
        ' Only the ID is parameterised. The table and field names are joined into the SQL text.
        Dim strSql As String = "SELECT " & MyTableName & ".* FROM " & MyTableName & " WHERE " & MyIDFieldName & " = @ID"
        Try
            ' With AddWithKey, Fill merges rows by key into an existing table. Clearing first
            ' leaves only the requested record in "Edit".
            If Ds.Tables.Contains("Edit") Then Ds.Tables("Edit").Clear()
            If SqlVerFlag Then
                Dim mDa As New SqlClient.SqlDataAdapter(strSql, TelverelConn)
                mDa.SelectCommand.Parameters.AddWithValue("@ID", If(ID, ""))
                mDa.MissingSchemaAction = MissingSchemaAction.AddWithKey
                mDa.Fill(Ds, "Edit")
            Else
                Dim mDa As New OleDbDataAdapter(strSql, OledbConn)
                ' OleDb binds this value by position to the one @ID marker.
                mDa.SelectCommand.Parameters.AddWithValue("@ID", If(ID, ""))
                mDa.MissingSchemaAction = MissingSchemaAction.AddWithKey
                mDa.Fill(Ds, "Edit")
            End If
            DtEdit = Ds.Tables("Edit")
            ' For example, OpenMdb("X") with no match leaves MyID as "", so the navigation buttons
            ' treat the form as empty.
            If DtEdit.Rows.Count > 0 Then MyID = ID Else MyID = ""
            bnPosition.Text = MyID

            ' A new row, not added to the table, stands for "no record": every column DBNull.
            Dim R As DataRow = If(DtEdit.Rows.Count > 0, DtEdit.Rows(0), DtEdit.NewRow())
            txtID.Text = NoNull(R("CheckSetNo"))
            TextBank.Text = NoNull(R("Bank"))
            ' Val keeps only the leading number of the text. "12.5" stays 12.5, and text with no
            ' leading digits becomes 0.
            TextPaper_Left.Text = Val(NoNull(R("Paper_Left")))
            TextPaper_Top.Text = Val(NoNull(R("Paper_Top")))
            TextPaper_Distance.Text = Val(NoNull(R("Paper_Distance")))
            TextTitleTop.Text = Val(NoNull(R("InvoiceeNo_Top")))
            TextTitleLeft.Text = Val(NoNull(R("InvoiceeNo_Left")))
            TextCapitalizationTop.Text = Val(NoNull(R("Customer_Top")))
            TextCapitalizationLeft.Text = Val(NoNull(R("Customer_Left")))
            TextAmountTop.Text = Val(NoNull(R("Address_Top")))
            TextAmountLeft.Text = Val(NoNull(R("Address_Left")))
            TextYearTop.Text = Val(NoNull(R("YearTop")))
            TextYearLeft.Text = Val(NoNull(R("YearLeft")))
            TextMonthTop.Text = Val(NoNull(R("MonthTop")))
            TextMonthLeft.Text = Val(NoNull(R("MonthLeft")))
            TextDayTop.Text = Val(NoNull(R("DayTop")))
            TextDayLeft.Text = Val(NoNull(R("DayLeft")))
            ' Font names, sizes and bold flags go in as text, unchanged.
            TextTitleFontName.Text = NoNull(R("InvoiceeNo_FontName"))
            TextTitleFontSize.Text = NoNull(R("InvoiceeNo_FontSize"))
            TextTitleFontBold.Text = NoNull(R("InvoiceeNo_FontBold"))
            TextCapitalizationFontName.Text = NoNull(R("Customer_FontName"))
            TextCapitalizationFontSize.Text = NoNull(R("Customer_FontSize"))
            TextCapitalizationFontBold.Text = NoNull(R("Customer_FontBold"))
            TextAmountFontName.Text = NoNull(R("Address_FontName"))
            TextAmountFontSize.Text = NoNull(R("Address_FontSize"))
            TextAmountFontBold.Text = NoNull(R("Address_FontBold"))
            TextYearFontName.Text = NoNull(R("YearFontName"))
            TextYearFontSize.Text = NoNull(R("YearFontSize"))
            TextYearFontBold.Text = NoNull(R("YearFontBold"))

            ' The audit fields are only shown here. This method does not write them back.
            TxtCreateUser.Text = NoNull(R("CreateUser"))
            txtCreateDate.Text = NoNull(R("CreateDate"))
            txtModiftUser.Text = NoNull(R("ModifyUser"))
            txtModifyDate.Text = NoNull(R("ModifyDate"))
            紙張位置()
            設定讀取字型("LabTitle")
            設定讀取字型("LabCapitalization")
            設定讀取字型("LabAmount")
            設定讀取字型("LabYear")
            ' Runs after the controls and preview are filled, so AfterOpenMdb sees the loaded
            ' values.
            AfterOpenMdb()
            SetButtons()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub 最後一筆()
        ' Goes through the button handler, so the BeforeScroll check still applies.
        bnLast_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Keeps the current number for a cancel, and puts one new row, with the controls emptied,
    ''' into DtEdit; the save numbers it.
    ''' </summary>
    Public Sub ToAddNew()
        If BeforeAddNew() Then
            ' Must come before OpenMdb(""), which resets MyID to "". Cancel reopens this number.
            OldID = MyID
            ' Clears the "Edit" table and the controls, leaving DtEdit empty but with its schema
            ' and key.
            OpenMdb("")
            ' The number is a key that takes no null; the save replaces it with a new number.
            Dim R As DataRow = DtEdit.NewRow()
            R("CheckSetNo") = txtID.Text
            DtEdit.Rows.Add(R)
            beAddNew = True
            ' Status "1" makes FormClosing ask before closing while the new record is unsaved.
            MyTableStatus = "1"
            ControlsStatus(True)
            SetButtons()
        End If
    End Sub

    Public Sub ToEdit()
        ' Stores the number being edited, so cancel can reload it from the database.
        OldID = MyID
        beEdit = True
        ' Status "2" marks an edit in progress. ToSave2 resets it to "0" only after a successful
        ' commit.
        MyTableStatus = "2"
        ControlsStatus(True)
        AfterEdit()
        SetButtons()
    End Sub

    ''' <summary>
    ''' Reopens the record shown before adding or editing, so the controls show it as saved.
    ''' </summary>
    Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        If BeforeCancelEdit() Then
            ' OpenMdb clears "Edit" and reloads from the database, which drops unsaved changes and
            ' any row ToAddNew added. If OldID was "", the form is left empty.
            OpenMdb(OldID)
            beAddNew = False
            beEdit = False
            IsChangeFlag = False
            MyTableStatus = "0"
            ControlsStatus(False)
            ' AfterCancelEdit runs after the reload, so it sees the restored record.
            AfterCancelEdit()
            SetButtons()
        End If
    End Sub

End Class
