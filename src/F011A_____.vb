Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.Windows.Forms
Imports System.Runtime.CompilerServices
Partial Public Class F011A_獎金管理
    Inherits System.Windows.Forms.Form


    Function ToDelete() As Boolean

        If Not GetUserAdmission("出貨", "出货", "iDelete", True) Then Exit Function

        If MessageBox.Show("刪除資料會還原本單據明細的工單未交訂單數量與產品入庫數量，這將影響未交訂單數與庫存數。" & vbCrLf & vbCrLf & "您確定要刪除嗎?", "確認刪除", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Function

        ' Validate pushes any pending edit in the focused control into the bound data before the
        ' rows are read.
        Me.Validate()
        Dim Tr
        ' Both branches build commands the same way and differ only in provider and connection.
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
        ' Once the connection has an open transaction, every command on it must carry that
        ' transaction or ADO.NET refuses to run it.
        DetilAdapter.UpdateCommand.Transaction = Tr
        DetilAdapter.InsertCommand.Transaction = Tr
        DetilAdapter.DeleteCommand.Transaction = Tr
        MainDateAdapter.UpdateCommand.Transaction = Tr
        MainDateAdapter.InsertCommand.Transaction = Tr
        MainDateAdapter.DeleteCommand.Transaction = Tr


        Try
            Dim I As Integer
            Dim SqlStr As String
            For I = 0 To Ds.Tables("Details").Rows.Count - 1
                With Ds.Tables("Details")
                    ' Adds the delivered quantity back onto the open order quantity. A null column
                    ' counts as 0, and an empty quantity gives Val 0, so the update adds nothing.
                    SqlStr = " UPDATE D002_LabelWorkMain" &
                                " SET NotDeliveredQuantity = (isnull(NotDeliveredQuantity,0) + " & Val(NoNull(.Rows(I).Item("DeliveryQuantity"))) & ") " &
                                " WHERE  LabNo= '" & Replace(NoNull(.Rows(I).Item("LabNo").ToString), "'", "''") & "'"
                    If SqlVerFlag Then
                        ' Any failed update rolls back the whole delete and jumps past the list
                        ' reload.
                        If Not SqlCommandFun交易(SqlStr, TelverelConn, Tr) Then
                            Tr.Rollback()
                            GoTo EndSub
                        End If
                    Else
                        If Not SqlCommandFun交易(SqlStr, OledbConn, Tr) Then
                            Tr.Rollback()
                            GoTo EndSub
                        End If
                    End If

                    ' Same restore as above, this time for the product stock quantity.
                    SqlStr = " UPDATE D005_ProductManager" &
                               " SET StockSurplusQuantity = (isnull(StockSurplusQuantity ,0) + " & Val(NoNull(.Rows(I).Item("DeliveryQuantity"))) & ") " &
                               " WHERE  ProductNo= '" & Replace(NoNull(.Rows(I).Item("ProductNo")), "'", "''") & "'"
                    If SqlVerFlag Then
                        If Not SqlCommandFun交易(SqlStr, TelverelConn, Tr) Then
                            Tr.Rollback()
                            GoTo EndSub
                        End If
                    Else
                        If Not SqlCommandFun交易(SqlStr, OledbConn, Tr) Then
                            Tr.Rollback()
                            GoTo EndSub
                        End If
                    End If

                    ' The delete must come after both updates, since a row marked Deleted can no
                    ' longer return its current values.
                    .Rows(I).Delete()
                End With
            Next

            ' Detail rows are written before the main row is deleted, all inside the same
            ' transaction.
            DetilAdapter.Update(Ds, "Details") : Ds.Tables("Details").AcceptChanges()
            DtEdit.Rows(0).Delete()
            MainDateAdapter.Update(DtEdit)
            Tr.Commit()
        Catch ex As System.Exception
            'Rollback the transaction. 
            Tr.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Ds.EnforceConstraints = True
        End Try
        ' The list reload and move next also run after an error caught above, because the catch
        ' does not leave the function.
        S001_Load載入清單()
        bnMoveNext_Click(Nothing, New System.EventArgs)
EndSub:
    End Function
    Function ToSave2() As Boolean

        Dim KeyId As Integer = 0
        Dim I, J As Integer
        Dim Tr As Object

        Dim BaSave As Boolean = False
        Dim SqlStr As String = ""
        Dim BeFirst As Boolean

        計算合計()
        If Not CheckSavedataOK() Then Exit Function

        Me.Validate()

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
            If beAddnew Then
                ' A new record gets its number only at save time, inside the try, so a failure
                ' here also rolls back.
                txtID.Text = 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)
                MyId = txtID.Text
            End If
            Dim tmpDeleteString As String = ""
            J = 0
            For I = 0 To Ds.Tables("Details").Rows.Count - 1
                With Ds.Tables("Details")
                    ' Only newly added detail rows get the record number. Rows already stored keep
                    ' the one they were saved with.
                    Select Case .Rows(I).RowState
                        Case Is = DataRowState.Added
                            J = J + 1
                            .Rows(I).BeginEdit()
                            .Rows(I).Item("單據編號") = MyId
                            .Rows(I).EndEdit()
                        Case Is = DataRowState.Modified
                        Case Is = DataRowState.Deleted
                        Case Is = DataRowState.Unchanged
                        ' Detached rows are not expected in the table, so this branch only shows a
                        ' message.
                        Case Else
                            MsgBox("請回報")
                    End Select
                End With
            Next I
            ' AcceptChanges clears row states so a later save does not send these rows again.
            DetilAdapter.Update(Ds, "Details") : Ds.Tables("Details").AcceptChanges()
            SaveMain()
            MainDateAdapter.Update(DtEdit)
            Tr.Commit()
        Catch ex As System.Exception
            'Rollback the transaction. 
            Tr.Rollback()
            MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Ds.EnforceConstraints = True
            ' On failure the flags are left unchanged, so the form stays in add or edit mode.
            Exit Function
        Finally
            Ds.EnforceConstraints = True

        End Try


        Dim JJ As String

        ' The id is captured before the flags are cleared so the saved record can be reloaded by
        ' it.
        JJ = MyId
        If beAddnew Then
            beAddnew = False
            beEdit = False
            OpenMdb(JJ)
        End If


        TabControl1.SelectedIndex = 0
        beAddnew = False
        beEdit = False

        ContrlButtonStyls(False)
        OpenMdb(JJ)


    End Function

    Sub SaveMain()
        With DtEdit
            .Rows(0).BeginEdit()
            .Rows(0).Item("單據編號") = txtID.Text
            .Rows(0).Item("月份") = txtPayMonth.Text
            .Rows(0).Item("建檔者") = TxtCreateUser.Text
            ' Dates are stored as eight-digit numbers in yyyyMMdd form, converted with Val.
            .Rows(0).Item("建檔日期") = Val(txtCreateDate.Text)
            .Rows(0).Item("修改者") = txtModiftUser.Text
            .Rows(0).Item("修改日期") = Val(txtModifyDate.Text)
            .Rows(0).Item("備註") = txtExplain.Text
            ' The form's create or modify fields are refreshed with the current user and day.
            If beAddnew Then
                TxtCreateUser.Text = UserName
                txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else
                txtModiftUser.Text = UserName
                txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If

            .Rows(0).EndEdit()

        End With
    End Sub
    ''' <summary>
    ''' Renumbers ItemNo as 1, 2, 3 in row order and stamps each row with the record id, then writes
    ''' and accepts the table.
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
        ToSave2()
    End Sub

End Class
