' Edits one kind of document, made of a single header row and a grid of lines, against two
' database tables whose names Load sets. OpenMdb refills the tables Edit and Details in Ds for one
' number, and the text boxes bound to Edit and the grid bound to Details show them. Add and Edit
' switch the form into edit mode through ContrlButtonStyls(True), and Save or Cancel switch it
' back. ToSave2 and ToDelete turn the shared adapters into command-builder commands, run them in
' one transaction with lines before the header, then read the result back. The arrow buttons and
' the position box find a number by query and open it through OpenMdb.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.Windows.Forms
Imports System.Runtime.CompilerServices
Partial Public Class F011A_獎金管理
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Asks for permission and confirmation, then removes the open document's lines and header in
    ''' one transaction. Afterwards it reloads the list and moves on from the deleted number.
    ''' </summary>
    Function ToDelete() As Boolean

        ' A failed permission check leaves without touching the data or asking for confirmation.
        If Not GetUserAdmission("出貨", "出货", "iDelete", True) Then Exit Function

        If MessageBox.Show("您確定要刪除嗎?", "確認刪除", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Function

        ' Commits any pending edit in the focused control before rows are marked.
        Me.Validate()
        ' Tr is late-bound, so the same later code can hold either provider's transaction.
        Dim Tr
        If SqlVerFlag Then
            ' GetXCommand(True) names parameters after columns. The builder derives each command
            ' from the adapter's SELECT, using the key information that AddWithKey loaded.
            MainBuilder = New SqlClient.SqlCommandBuilder(MainDateAdapter)
            DetilBuilder = New SqlClient.SqlCommandBuilder(DetilAdapter)

            MainDateAdapter.UpdateCommand = MainBuilder.GetUpdateCommand(True)
            MainDateAdapter.InsertCommand = MainBuilder.GetInsertCommand(True)
            MainDateAdapter.DeleteCommand = MainBuilder.GetDeleteCommand(True)

            DetilAdapter.UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            DetilAdapter.InsertCommand = DetilBuilder.GetInsertCommand(True)
            DetilAdapter.DeleteCommand = DetilBuilder.GetDeleteCommand(True)
            Tr = TelverelConn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
        Else
            MainBuilder = New OleDb.OleDbCommandBuilder(MainDateAdapter)
            DetilBuilder = New OleDb.OleDbCommandBuilder(DetilAdapter)

            MainDateAdapter.UpdateCommand = MainBuilder.GetUpdateCommand(True)
            MainDateAdapter.InsertCommand = MainBuilder.GetInsertCommand(True)
            MainDateAdapter.DeleteCommand = MainBuilder.GetDeleteCommand(True)

            DetilAdapter.UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            DetilAdapter.InsertCommand = DetilBuilder.GetInsertCommand(True)
            DetilAdapter.DeleteCommand = DetilBuilder.GetDeleteCommand(True)

            Tr = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        ' Each command must carry the transaction, because a command run on a connection with an
        ' open transaction but no Transaction set fails.
        DetilAdapter.UpdateCommand.Transaction = Tr
        DetilAdapter.InsertCommand.Transaction = Tr
        DetilAdapter.DeleteCommand.Transaction = Tr
        MainDateAdapter.UpdateCommand.Transaction = Tr
        MainDateAdapter.InsertCommand.Transaction = Tr
        MainDateAdapter.DeleteCommand.Transaction = Tr


        Try
            Dim I As Integer
            Dim SqlStr As String
            ' Rows loaded by OpenMdb are Unchanged, so Delete only marks each one Deleted. The
            ' count and indexes therefore stay steady while the loop walks them.
            For I = 0 To Ds.Tables("Details").Rows.Count - 1
                With Ds.Tables("Details")
                    .Rows(I).Delete()
                End With
            Next

            ' The lines are written before the header row, and both writes share the transaction,
            ' so a failure in either one undoes both.
            DetilAdapter.Update(Ds, "Details") : Ds.Tables("Details").AcceptChanges()
            ' DtEdit holds one row, the open document's header.
            DtEdit.Rows(0).Delete()
            MainDateAdapter.Update(DtEdit)
            Tr.Commit()
        Catch ex As System.Exception
            'Rollback the transaction. 
            Tr.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Turns constraints back on in case they were left off by adding a new document.
            Ds.EnforceConstraints = True
        End Try
        ' MyId still holds the deleted number, so the move-next step opens the next higher number.
        ' When there is none, it shows the last-record message.
        S001_Load載入清單()
        bnMoveNext_Click(Nothing, New System.EventArgs)
EndSub:
    End Function
    ''' <summary>
    ''' Checks the data, tidies the grid and writes the lines and then the header in one
    ''' transaction. A new document gets its number inside that transaction. On success the saved
    ''' number is read back and the form returns to view mode. On failure the form stays in edit
    ''' mode so the save can be tried again.
    ''' </summary>
    Function ToSave2() As Boolean

        Dim KeyId As Integer = 0
        Dim I, J As Integer
        Dim Tr As Object

        Dim BaSave As Boolean = False
        Dim SqlStr As String = ""
        Dim BeFirst As Boolean

        計算合計()
        ' A failed check writes nothing and keeps the form in edit mode.
        If Not CheckSavedataOK() Then Exit Function

        Me.Validate()
        ' Mono's Validate does nothing: the grid's cell being edited is closed here and its line committed, its value kept.
        DGDetails.EndEdit()
        BindingContext(DGDetails.DataSource).EndCurrentEdit()
        ' The blank line typed into last (新增空白行) and any other new line left blank are dropped.
        For Each Blank As DataRow In Ds.Tables("Details").Select("員工姓名 IS NULL AND 業績 IS NULL", "", DataViewRowState.Added) : Blank.Delete() : Next

        If SqlVerFlag Then
            MainBuilder = New SqlClient.SqlCommandBuilder(MainDateAdapter)
            DetilBuilder = New SqlClient.SqlCommandBuilder(DetilAdapter)

            MainDateAdapter.UpdateCommand = MainBuilder.GetUpdateCommand(True)
            MainDateAdapter.InsertCommand = MainBuilder.GetInsertCommand(True)
            MainDateAdapter.DeleteCommand = MainBuilder.GetDeleteCommand(True)

            DetilAdapter.UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            DetilAdapter.InsertCommand = DetilBuilder.GetInsertCommand(True)
            DetilAdapter.DeleteCommand = DetilBuilder.GetDeleteCommand(True)
            Tr = TelverelConn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
        Else
            MainBuilder = New OleDb.OleDbCommandBuilder(MainDateAdapter)
            DetilBuilder = New OleDb.OleDbCommandBuilder(DetilAdapter)

            MainDateAdapter.UpdateCommand = MainBuilder.GetUpdateCommand(True)
            MainDateAdapter.InsertCommand = MainBuilder.GetInsertCommand(True)
            MainDateAdapter.DeleteCommand = MainBuilder.GetDeleteCommand(True)

            DetilAdapter.UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            DetilAdapter.InsertCommand = DetilBuilder.GetInsertCommand(True)
            DetilAdapter.DeleteCommand = DetilBuilder.GetDeleteCommand(True)

            Tr = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        DetilAdapter.UpdateCommand.Transaction = Tr
        DetilAdapter.InsertCommand.Transaction = Tr
        DetilAdapter.DeleteCommand.Transaction = Tr
        MainDateAdapter.UpdateCommand.Transaction = Tr
        MainDateAdapter.InsertCommand.Transaction = Tr
        MainDateAdapter.DeleteCommand.Transaction = Tr


        Try
            ' SaveMain later copies txtID.Text into the header row, so the number set here reaches
            ' both the header and the lines.
            If beAddnew Then
                txtID.Text = 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)
                MyId = txtID.Text
            End If
            Dim tmpDeleteString As String = ""
            J = 0
            ' Only Added lines are stamped with the number, since lines loaded with an existing
            ' document already carry it. J counts the added lines.
            For I = 0 To Ds.Tables("Details").Rows.Count - 1
                With Ds.Tables("Details")
                    Select Case .Rows(I).RowState
                        Case Is = DataRowState.Added
                            J = J + 1
                            .Rows(I).BeginEdit()
                            .Rows(I).Item("單據編號") = MyId
                            .Rows(I).EndEdit()
                        Case Is = DataRowState.Modified
                        Case Is = DataRowState.Deleted
                        Case Is = DataRowState.Unchanged
                        Case Else
                            MsgBox("請回報")
                    End Select
                End With
            Next I
            ' The lines are accepted only once the transaction is committed, so a save that fails and is
            ' rolled back sends them again on the next try.
            DetilAdapter.AcceptChangesDuringUpdate = False : DetilAdapter.Update(Ds, "Details")
            ' SaveMain must run before the header Update so that the row holds the form's current
            ' values.
            SaveMain()
            MainDateAdapter.Update(DtEdit)
            ' The header rows in DtEdit are accepted by the adapter during its Update. The lines
            ' are accepted only here, after the commit.
            Tr.Commit() : Ds.Tables("Details").AcceptChanges()
        Catch ex As System.Exception
            'Rollback the transaction. 
            Tr.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Ds.EnforceConstraints = True
            ' Leaves while still in edit mode; the Finally block still runs before the function
            ' exits.
            Exit Function
        Finally
            Ds.EnforceConstraints = True

        End Try


        Dim SavedID As String

        SavedID = MyId
        If beAddnew Then
            beAddnew = False
            beEdit = False
            OpenMdb(SavedID)
        End If


        ' Returns to the first tab, clears both mode flags and reopens the saved number, so the
        ' form shows what the database now holds.
        TabControl1.SelectedIndex = 0
        beAddnew = False
        beEdit = False

        ContrlButtonStyls(False)
        OpenMdb(SavedID)


    End Function

    ''' <summary>
    ''' Copies the header boxes into the single Edit row. Only the creator fields are stamped on a
    ''' new document; only the modifier fields are stamped on an existing one.
    ''' </summary>
    Sub SaveMain()
        With DtEdit
            .Rows(0).BeginEdit()
            .Rows(0).Item("單據編號") = txtID.Text
            .Rows(0).Item("月份") = txtPayMonth.Text
            ' The form's create or modify fields are refreshed with the current user and day before
            ' they are copied into the row.
            If beAddnew Then
                TxtCreateUser.Text = UserName
                ' The day is formatted as eight digits, year then month then day, and Val turns
                ' that string into the matching eight-digit number.
                txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else
                txtModiftUser.Text = UserName
                txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If
            .Rows(0).Item("建檔者") = TxtCreateUser.Text
            ' Both dates are stored as numbers, so each box's text goes through Val.
            .Rows(0).Item("建檔日期") = Val(txtCreateDate.Text)
            .Rows(0).Item("修改者") = txtModiftUser.Text
            .Rows(0).Item("修改日期") = Val(txtModifyDate.Text)
            .Rows(0).Item("備註") = txtExplain.Text

            .Rows(0).EndEdit()

        End With
    End Sub
    ''' <summary>
    ''' Numbers every line from 1 in table order and stamps DeliveryReturnNo with MyId. It then
    ''' writes and accepts the lines and returns True.
    ''' </summary>
    Function SaveDetails()
        Dim I = 0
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
    Private Sub bnSave_Click(sender As System.Object, e As System.EventArgs) Handles bnSave.Click
        ' The save's Boolean result is not looked at here.
        ToSave2()
    End Sub

    Private Sub F011A_獎金管理_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' While StartFlage is set, choosing the order does not reload the list.
        StartFlage = True
        Ds = New DataSet
        ' The table and field names must be set before the adapters and the list are built,
        ' because both build their SQL from them.
        FristNoTxt = "PS"              '新增單號的第一碼
        MyIDFieldName = "單據編號"
        MyTableName = "獎金管理主表"
        DetialTableName = "獎金管理明細"
        DetialIDFieldName = "單據編號"
        ' The combo's text goes straight into the list's ORDER BY, so each item must be a column
        ' of the header table.
        ComboBox1.Items.AddRange(New Object() {"單據編號", "月份", "備註"})
        ComboBox1.SelectedIndex = 0
        CreateMainAdapter()
        CreateDetailsAdapter()
        ContrlButtonStyls(False)
        S001_Load載入清單()
        StartFlage = False
        ' Opens the highest number, so the form starts on the newest document in number order.
        bnMoveLast_Click(Nothing, New System.EventArgs)
        ' With no document yet, opening none makes the tables and bindings that add works on.
        If DtEdit Is Nothing Then OpenMdb("")
    End Sub

    ''' <summary>
    ''' The adapters ToSave2 and ToDelete build their commands from: the whole header and line
    ''' tables, with their keys.
    ''' </summary>
    Sub CreateMainAdapter()
        ' The SELECT has no WHERE because OpenMdb appends its own WHERE to this command text.
        MainDateAdapter = New SqlClient.SqlDataAdapter("SELECT " & MyTableName & ".* FROM " & MyTableName, TelverelConn)
        MainDateAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
    End Sub

    Sub CreateDetailsAdapter()
        DetilAdapter = New SqlClient.SqlDataAdapter("SELECT " & DetialTableName & ".* FROM " & DetialTableName, TelverelConn)
        DetilAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
    End Sub

    ''' <summary>Fills the list with the documents, in the order ComboBox1 names.</summary>
    Sub S001_Load載入清單()
        ' Clears the old table before it is filled again.
        If Not dtBrowse Is Nothing Then dtBrowse.Clear()
        ' Choosing 月份 gives "ORDER BY 月份, 單據編號", so documents in the same month are listed by
        ' number. Choosing 單據編號 adds nothing more.
        dtBrowse = GetDataTable("SELECT 單據編號, 月份, 備註 FROM " & MyTableName & " ORDER BY " & ComboBox1.Text & If(ComboBox1.Text = "單據編號", "", ", 單據編號"), Ds, "Browsers")
        dgListGrid.DataSource = dtBrowse
    End Sub

    ''' <summary>
    ''' Opens the document with that number: its header into table Edit of Ds (the boxes are bound
    ''' to it on the first open), its lines into table Details of the grid, and the totals.
    ''' </summary>
    Sub OpenMdb(ByVal ID As String)
        ' Rows.Clear removes rows outright, so no pending deletes are left for an adapter. Fill
        ' then refills the same tables, which keeps the bindings on DtEdit working.
        If Not DtEdit Is Nothing Then
            DtEdit.Rows.Clear()
            DtEdit.AcceptChanges()
            Ds.Tables("Details").Rows.Clear()
            Ds.Tables("Details").AcceptChanges()
        End If
        ' Uses the adapter's whole-table SELECT with a WHERE on the number. A Nothing ID is passed
        ' as an empty string, because a parameter given Nothing is not sent.
        Dim EditAdapter As New SqlClient.SqlDataAdapter(MainDateAdapter.SelectCommand.CommandText & " WHERE " & MyIDFieldName & " = @ID", TelverelConn)
        EditAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        EditAdapter.SelectCommand.Parameters.AddWithValue("@ID", If(ID, ""))
        EditAdapter.Fill(Ds, "Edit")
        ' The lines come back in 項次 order.
        Dim LineAdapter As New SqlClient.SqlDataAdapter(DetilAdapter.SelectCommand.CommandText & " WHERE " & DetialIDFieldName & " = @ID ORDER BY 項次", TelverelConn)
        LineAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        LineAdapter.SelectCommand.Parameters.AddWithValue("@ID", If(ID, ""))
        LineAdapter.Fill(Ds, "Details")
        ' Bindings are added only on the first open, because adding a second Text binding to the
        ' same box throws.
        If DtEdit Is Nothing Then
            DtEdit = Ds.Tables("Edit")
            LinkText()
        End If
        ' The grid is bound again to the refilled lines: Mono's grid does not follow a cleared and
        ' refilled table.
        DGDetails.DataSource = Nothing
        DGDetails.DataSource = Ds.Tables("Details")
        ' MyId takes the requested number even when no header row was found, and navigation then
        ' works from it.
        MyId = ID
        bnPosition.Text = MyId
        計算合計()
    End Sub

    Sub LinkText()
        ' txtID uses the default binding, which writes back on validation. The other boxes write
        ' to the row as each character is typed.
        txtID.DataBindings.Add(New Binding("Text", Ds, "Edit.單據編號"))
        txtPayMonth.DataBindings.Add(New Binding("Text", Ds, "Edit.月份", True, DataSourceUpdateMode.OnPropertyChanged))
        txtExplain.DataBindings.Add(New Binding("Text", Ds, "Edit.備註", True, DataSourceUpdateMode.OnPropertyChanged))
        TxtCreateUser.DataBindings.Add(New Binding("Text", Ds, "Edit.建檔者", True, DataSourceUpdateMode.OnPropertyChanged))
        txtCreateDate.DataBindings.Add(New Binding("Text", Ds, "Edit.建檔日期", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModiftUser.DataBindings.Add(New Binding("Text", Ds, "Edit.修改者", True, DataSourceUpdateMode.OnPropertyChanged))
        txtModifyDate.DataBindings.Add(New Binding("Text", Ds, "Edit.修改日期", True, DataSourceUpdateMode.OnPropertyChanged))
    End Sub

    ''' <summary>
    ''' True means edit mode, where only Save and Cancel show and the boxes and grid accept input.
    ''' False means view mode, where the toolbar shows and the list can be used. A blank line is
    ''' added only after the grid is made writable.
    ''' </summary>
    Sub ContrlButtonStyls(ByVal Ft As Boolean)
        ' Ft True 編輯
        ' Ft False 檢視
        bnSave.Visible = Ft
        bnCancel.Visible = Ft
        For Each Item As ToolStripItem In New ToolStripItem() {bnList, bnAddNew, bnEdit, bnDelete, bnPrint, bnMoveFirst, bnMovePrevious, bnMoveNext, bnMoveLast, bnPosition, bnExit, ToolStripLabel1, bnSeparator1, bnSeparator2, bnSeparator3, bnSeparator4}
            Item.Visible = Not Ft
        Next
        txtPayMonth.ReadOnly = Not Ft
        txtExplain.ReadOnly = Not Ft
        DGDetails.ReadOnly = Not Ft
        dgListGrid.Enabled = Not Ft
        Panel4.Enabled = Not Ft
        If Ft Then
            新增空白行()
            Panel1.BackColor = Color.FromArgb(224, 224, 224)
        Else
            Panel1.BackColor = Color.FromArgb(239, 239, 239)
        End If
    End Sub

    Private Sub bnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAddNew.Click
        ' OldID is kept so that Cancel can reopen the document that was open before.
        OldID = MyId
        DtEdit.Rows.Clear()
        DtEdit.AcceptChanges()
        ' The number is taken at save time; until then the row's key is empty.
        Ds.EnforceConstraints = False
        DtEdit.Rows.Add(DtEdit.NewRow)
        ' The lines are cleared outright, so the new document starts with none.
        Ds.Tables("Details").Rows.Clear()
        Ds.Tables("Details").AcceptChanges()
        計算合計()
        beAddnew = True
        ContrlButtonStyls(True)
    End Sub

    Private Sub bnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnEdit.Click
        ' Editing needs an open document.
        If DtEdit.Rows.Count = 0 Then Exit Sub
        OldID = MyId
        beEdit = True
        ContrlButtonStyls(True)
    End Sub

    Sub ToCancel()
        DGDetails.CancelEdit()  ' Mono keeps the grid's cell edit open while the record is read again: it is ended here, unkept.
        beEdit = False
        beAddnew = False
        ' Drops the edited or new header row before the previous document is reopened.
        DtEdit.Rows.RemoveAt(0)
        DtEdit.AcceptChanges()
        ' Reopens the number saved by Add or Edit, so any unsaved changes are discarded.
        OpenMdb(OldID)
        ContrlButtonStyls(False)
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub bnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        If MsgBox("確定放棄編輯? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        ToCancel()
    End Sub

    Private Sub bnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        ' Deleting needs an open document.
        If DtEdit.Rows.Count = 0 Then Exit Sub
        ToDelete()
    End Sub

    Private Sub bnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnExit.Click
        If MsgBox("離開嗎? ", MsgBoxStyle.YesNo, "詢問") = MsgBoxResult.Yes Then Me.Close()
    End Sub

    Private Sub bnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnList.Click
        ' Shows or hides the list panel; the tab control is visible only while the list panel is
        ' shown.
        SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed
        TabControl1.Visible = Not SplitContainer1.Panel1Collapsed
    End Sub

#Region "取Main的資料樣行做畫面中的最前面，排前面，中間，後面，最後面"
    ''' <summary>
    ''' Opens the number the query returns (its @ID is the open document's number), or shows the
    ''' message when it returns none.
    ''' </summary>
    Sub 移到(ByVal ST As String, ByVal NoneMessage As String)
        Dim IDCmd As New SqlClient.SqlCommand(ST, TelverelConn)
        IDCmd.Parameters.AddWithValue("@ID", If(MyId, ""))
        Dim ID As String = NoNull(IDCmd.ExecuteScalar())
        If Not ID = "" Then
            OpenMdb(ID)
        Else
            MsgBox(NoneMessage)
        End If
    End Sub

    Private Sub bnMoveFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveFirst.Click
        移到("SELECT MIN(" & MyIDFieldName & ") FROM " & MyTableName, "無資料")
    End Sub

    ''' <summary>
    ''' With numbers A, B and C in order and B open, this returns A, the largest number below B. The
    ''' comparison follows the database's ordering of the column.
    ''' </summary>
    Private Sub bnMovePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMovePrevious.Click
        移到("SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & " WHERE " & MyIDFieldName & " < @ID ORDER BY " & MyIDFieldName & " DESC", "已經是最前面一筆了。")
    End Sub

    ''' <summary>
    ''' With numbers A, B and C in order and B open, this returns C, the smallest number above B.
    ''' </summary>
    Private Sub bnMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveNext.Click
        移到("SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & " WHERE " & MyIDFieldName & " > @ID ORDER BY " & MyIDFieldName, "已經是最後一筆了。")
    End Sub

    Private Sub bnMoveLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveLast.Click
        移到("SELECT MAX(" & MyIDFieldName & ") FROM " & MyTableName, "無資料。")
    End Sub
#End Region

    Private Sub bnPosition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles bnPosition.KeyPress
        ' Enter (character 13) opens the typed number and a blank box is ignored. A number that
        ' matches no document leaves the form with no header row.
        If Asc(e.KeyChar) = 13 AndAlso Not bnPosition.Text.Trim = "" Then OpenMdb(bnPosition.Text.Trim)
    End Sub

End Class
