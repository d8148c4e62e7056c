' Saves and deletes an invoice held as one header row in DtEdit and its line rows in the Ds
' "Details" table, against SQL Server or OLE DB as SqlVerFlag selects. Both paths rebuild the
' adapters' commands, open one transaction on the active connection and attach it to every adapter
' command. Both then write the lines before the header and commit or roll back everything
' together. Saving a new invoice also updates D030_InvoiceBook, and a set DeliveryID writes the
' invoice number into 銷貨管理主表, both through ExecuteWithParameters in the same transaction. SaveMain
' copies the form fields into the header row just before its adapter update.
Option Strict Off

Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation and returns False on No. Otherwise it marks every line row and then
    ''' header row 0 deleted, and sends both in one transaction.
    ''' </summary>
    Public Function ToDelete() As Boolean

        If MessageBox.Show("確定要刪除嗎?", "確認刪除", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Return False
        End If

        Dim tTransCommand

        Me.Validate()

        If SqlVerFlag Then
            ' Builders are created again on each call so the generated INSERT, UPDATE and DELETE
            ' commands match the adapters' current select commands.
            MainBuilder = New SqlCommandBuilder(MainDateAdapter)
            DetilBuilder = New SqlCommandBuilder(DetilAdapter)
        Else
            MainBuilder = New OleDbCommandBuilder(MainDateAdapter)
            DetilBuilder = New OleDbCommandBuilder(DetilAdapter)
        End If

        '切換指令到動態-兩層一起下不同的指令時應該會分別
        With MainDateAdapter
            .UpdateCommand = MainBuilder.GetUpdateCommand(True)
            .InsertCommand = MainBuilder.GetInsertCommand(True)
            .DeleteCommand = MainBuilder.GetDeleteCommand(True)
        End With

        With DetilAdapter
            .UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            .InsertCommand = DetilBuilder.GetInsertCommand(True)
            .DeleteCommand = DetilBuilder.GetDeleteCommand(True)
        End With

        If SqlVerFlag Then
            ' The transaction variable is untyped so the same code can hold either a
            ' SqlTransaction or an OleDbTransaction. Every adapter command is then given it,
            ' because commands on a connection with an open local transaction must be enlisted in
            ' it.
            tTransCommand = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)
        Else
            tTransCommand = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        With DetilAdapter
            .UpdateCommand.Transaction = tTransCommand
            .InsertCommand.Transaction = tTransCommand
            .DeleteCommand.Transaction = tTransCommand
        End With
        With MainDateAdapter
            .UpdateCommand.Transaction = tTransCommand
            .InsertCommand.Transaction = tTransCommand
            .DeleteCommand.Transaction = tTransCommand
        End With
        Try
            Dim cntRecord As Integer = New Integer
            Dim tDtRecord As DataTable

            ' Delete only marks each row Deleted, so the Update below sends one DELETE per line.
            For cntRecord = 0 To Ds.Tables("Details").Rows.Count - 1
                tDtRecord = Ds.Tables("Details")
                tDtRecord.Rows(cntRecord).Delete()
                tDtRecord = Nothing
            Next

            ' Lines are removed before the header, and both updates share the transaction, so a
            ' failure in either rolls back both.
            DetilAdapter.Update(Ds, "Details")
            Ds.Tables("Details").AcceptChanges()
            '只剩主檔要刪
            DtEdit.Rows(0).Delete()
            MainDateAdapter.Update(DtEdit)

            tTransCommand.Commit()
        Catch ex As Exception
            tTransCommand.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether the delete committed or rolled back.
            Ds.EnforceConstraints = True
        End Try
        '  更新資料後清空清單重新載入
        Call bnMoveNext_Click(Nothing, New System.EventArgs)
        Call S001_Load載入清單()
        MyTableStatus = 0
    End Function

    ''' <summary>
    ''' Returns False when CheckSavedataOK rejects the input or a parameterised statement fails.
    ''' Returns True only after commit and reload. An exception is reported in a message box
    ''' instead.
    ''' </summary>
    Public Function ToSave2() As Boolean

        Dim MaxID As String
        Dim MySoorceDoc As String

        Dim tTransCommand


        MyId = txtID.Text
        If CheckSavedataOK() = False Then
            Return False
        End If
        Me.Validate()
        ' Under Mono entering the new-row line adds a line (DGDetails_CellEnter): new lines left blank are dropped,
        ' the grid's cell left first, as dropping the current line would enter the new-row line again.
        DGDetails.CurrentCell = Nothing
        ' Only rows added since the last load are checked, so rows read from the database are
        ' never dropped here. A new line with just Unit filled in is kept.
        For Each Blank As DataRow In Ds.Tables("Details").Select("ProductName IS NULL AND Quantity IS NULL AND Unit IS NULL AND UnitPrice IS NULL", "", DataViewRowState.Added) : Blank.Delete() : Next

        If SqlVerFlag Then
            MainBuilder = New SqlCommandBuilder(MainDateAdapter)
            DetilBuilder = New SqlCommandBuilder(DetilAdapter)
        Else
            MainBuilder = New OleDbCommandBuilder(MainDateAdapter)
            DetilBuilder = New OleDbCommandBuilder(DetilAdapter)
        End If

        '切換指令到動態-兩層一起下不同的指令時應該會分別
        With MainDateAdapter
            .UpdateCommand = MainBuilder.GetUpdateCommand(True)
            .InsertCommand = MainBuilder.GetInsertCommand(True)
            .DeleteCommand = MainBuilder.GetDeleteCommand(True)
        End With

        With DetilAdapter
            .UpdateCommand = DetilBuilder.GetUpdateCommand(True)
            .InsertCommand = DetilBuilder.GetInsertCommand(True)
            .DeleteCommand = DetilBuilder.GetDeleteCommand(True)
        End With

        If SqlVerFlag Then
            tTransCommand = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)
        Else
            tTransCommand = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        With DetilAdapter
            .UpdateCommand.Transaction = tTransCommand
            .InsertCommand.Transaction = tTransCommand
            .DeleteCommand.Transaction = tTransCommand
        End With
        With MainDateAdapter
            .UpdateCommand.Transaction = tTransCommand
            .InsertCommand.Transaction = tTransCommand
            .DeleteCommand.Transaction = tTransCommand
        End With
        Try
            If beAddnew Then
                Dim tSql As String
                If SqlVerFlag Then
                    ' For a new invoice, the book row whose InvoiceBookMonth equals
                    ' txtInvoiceAccount gets NowNo set to the invoice number and NowDate set to
                    ' the converted invoice date. The SQL text must use @p0, @p1 and @p2 in
                    ' argument order, because ExecuteWithParameters names them that way.
                    tSql = "Update D030_InvoiceBook SET" _
                    & " NowNo = @p0 ," _
                    & " NowDate = @p1" _
                    & " Where InvoiceBookMonth = @p2"
                    ' A failed statement is rolled back here, and Exit Function leaves the Boolean
                    ' at its default, False.
                    If ExecuteWithParameters(tSql, tTransCommand, txtID.Text, 長整數轉日期(txtInvoiceDate.Text), txtInvoiceAccount.Text) = False Then
                        tTransCommand.Rollback()
                        MsgBox("失敗")
                        Exit Function
                    End If
                Else
                    ' OLE DB binds the ? markers by position, so the argument order below must
                    ' match the marker order.
                    tSql = "Update D030_InvoiceBook SET" _
                    & " NowNo = ? ," _
                    & " NowDate = ?" _
                    & " Where InvoiceBookMonth = ?"
                    If ExecuteWithParameters(tSql, tTransCommand, txtID.Text, CDate(長整數轉日期(txtInvoiceDate.Text)), txtInvoiceAccount.Text) = False Then
                        tTransCommand.Rollback()
                        MsgBox("失敗")
                        Exit Function
                    End If
                End If


                MyId = txtID.Text
            End If

            Dim cntRecord As Integer = New Integer
            Dim tDtRecord As DataTable
            ' Every live line is numbered by its index plus one and gets the header key. Deleted
            ' rows are skipped because their fields can't be written, but they still use up an
            ' index. With rows A, deleted B and C, A gets ItemNo 1 and C gets 3.
            For cntRecord = 0 To Ds.Tables("Details").Rows.Count - 1
                tDtRecord = Ds.Tables("Details")
                If tDtRecord.Rows(cntRecord).RowState = DataRowState.Deleted Then Continue For
                tDtRecord.Rows(cntRecord).BeginEdit()
                tDtRecord.Rows(cntRecord).Item("ItemNo") = cntRecord + 1
                tDtRecord.Rows(cntRecord).Item(DetialIDFieldName) = MyId
                tDtRecord.Rows(cntRecord).EndEdit()
                tDtRecord = Nothing
            Next

            ' Line items are written before the header, and both use the same transaction, so a
            ' failure in either undoes both. The lines stay changed until the commit, so a save made
            ' again after a failure sends them again.
            DetilAdapter.AcceptChangesDuringUpdate = False
            DetilAdapter.Update(Ds, "Details")
            ' Fills header row 0 from the form before the header update; the adapter then sends it
            ' as an insert or an update according to its row state.
            Call SaveMain()
            '   更新主檔
            MainDateAdapter.Update(DtEdit)
            ' The invoice number goes into 銷貨管理主表 only when a DeliveryID is set, inside the same
            ' transaction, so a failure here also undoes the lines and the header.
            If DeliveryID <> "" Then
                If SqlVerFlag Then
                    MySoorceDoc = "UPDATE 銷貨管理主表" _
                        & " SET 發票號碼 = @p0" _
                        & " WHERE 單據編號 = @p1"
                    If ExecuteWithParameters(MySoorceDoc, tTransCommand, MyId, DeliveryID) = False Then
                        tTransCommand.Rollback()
                        MsgBox("回存銷貨單發票號碼錯誤。")
                        Exit Function
                    End If
                Else
                    MySoorceDoc = "UPDATE 銷貨管理主表" _
                        & " SET 發票號碼 = ?" _
                        & " WHERE 單據編號 = ?"
                    If ExecuteWithParameters(MySoorceDoc, tTransCommand, MyId, DeliveryID) = False Then
                        tTransCommand.Rollback()
                        MsgBox("回存銷貨單發票號碼錯誤。")
                        Exit Function
                    End If
                End If

            End If

            ' Details are accepted only after the commit, so they are not sent again by the next
            ' save.
            tTransCommand.Commit()
            Ds.Tables("Details").AcceptChanges()
            MyTableStatus = 0
            MaxID = MyId

            Call S001_Load載入清單()
            ' Reloads the list and reopens the saved invoice by its number, then leaves add and
            ' edit mode.
            OpenMdb(MaxID)
            TabControl1.SelectedIndex = 0
            beAddnew = False
            beEdit = False
            Call ContrlButtonStyls(False)

            TabControl1.SelectedIndex = 0
            MsgBox("請重新整理銷貨單。")
            Return True

        Catch ex As Exception
            ' A committed transaction has no connection any more and nothing to roll back.
            If tTransCommand.Connection IsNot Nothing Then tTransCommand.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Ds.EnforceConstraints = True
        End Try
    End Function
    Private Function ExecuteWithParameters(ByVal tSql As String, ByVal tTrans As Object, ByVal ParamArray tValues() As Object) As Boolean
        Try
            If SqlVerFlag Then
                Using tCmd As New SqlCommand(tSql, TelverelConn, tTrans)
                    For i As Integer = 0 To tValues.Length - 1
                        tCmd.Parameters.AddWithValue("@p" & i, tValues(i))
                    Next
                    tCmd.ExecuteNonQuery()
                End Using
            Else
                Using tCmd As New OleDbCommand(tSql, OledbConn, tTrans)
                    For i As Integer = 0 To tValues.Length - 1
                        tCmd.Parameters.AddWithValue("?", tValues(i))
                    Next
                    tCmd.ExecuteNonQuery()
                End Using
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The Boolean result of the save is not used by the button.
    ''' </summary>
    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click

        ToSave2()
    End Sub
    ''' <summary>
    ''' Needs DtEdit to hold at least one row, and writes only row 0. Numeric fields go through Val,
    ''' so empty or non-numeric text is stored as 0 and text like "12a" as 12.
    ''' </summary>
    Public Sub SaveMain()
        '  儲存主檔部份
        With DtEdit
            .Rows(0).BeginEdit()
            If beAddnew = True Then
                ' The stamp goes into the text box first, and the Item assignments below copy it
                ' into the row. A new invoice stamps the creator fields, and an edit stamps the
                ' modifier fields.
                TxtCreateUser.Text = UserName
                ' The date is stored as the number formed by the yyyyMMdd digits.
                txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else
                txtModiftUser.Text = UserName
                txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If

            .Rows(0).Item("InvoiceNo") = txtID.Text
            .Rows(0).Item("InvoiceDate") = Val(txtInvoiceDate.Text)
            .Rows(0).Item("InvoiceAccount") = txtInvoiceAccount.Text
            .Rows(0).Item("CustomerName") = TxtCustomerName.Text
            .Rows(0).Item("TaxType") = TxtTaxType.Text
            .Rows(0).Item("DesignateInvoice") = TxtDesignateInvoice.Text
            .Rows(0).Item("Iinvalid") = TxtIinvalid.Text
            .Rows(0).Item("PrintDate") = TxtPrintDate.Text
            .Rows(0).Item("SubTotal") = Val(TxtSubTotal.Text)
            .Rows(0).Item("TaxAmount") = Val(TxtTaxAmount.Text)
            .Rows(0).Item("SumTotal") = Val(TxtSumTotal.Text)
            .Rows(0).Item("Explain") = txtExplain.Text
            .Rows(0).Item("CreateUser") = TxtCreateUser.Text
            .Rows(0).Item("CreateDate") = Val(txtCreateDate.Text)
            .Rows(0).Item("ModifyUser") = txtModiftUser.Text
            .Rows(0).Item("ModifyDate") = Val(txtModifyDate.Text)

            .Rows(0).EndEdit()
        End With
    End Sub

End Class
