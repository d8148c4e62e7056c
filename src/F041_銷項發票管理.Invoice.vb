' Prints, validates, voids and numbers the sales invoices shown on this form, and keeps the detail
' grid's item numbers and amounts current. Printing reads the invoice header, its detail lines and
' the customer record joined by invoice number. It fills a report whose amount-in-words text
' objects and tax-type check marks are set before the data source is bound, then shows it in a
' modal viewer. Saving is gated by CheckSavedataOK: required fields first, then an 8-digit date,
' the number format and uniqueness. The grid handlers act only while beEdit or beAddnew is set.
Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks Str(SumTotal) from its last character backward and writes digit number I, counted from
    ''' the right, into report text object "Sum" &amp; I. For 1050, Str gives " 1050" (5
    ''' characters): Sum1=0, Sum2=5, Sum3=0, Sum4=1, and the leading space gives Val 0 for Sum5.
    ''' </summary>
    Private Sub 設定大寫金額(ByVal oRpt As Object) '將發票總額的數值換成中文大寫，存到發票文字物件中
        ' Val stops at the first non-numeric character, so empty or non-numeric text gives 0.
        Dim SumTotal As Long = Val(TxtSumTotal.Text.Trim)
        Dim I As Integer = 0 ' 順位
        Dim C As CrystalDecisions.CrystalReports.Engine.TextObject
        Dim X As Integer ' 位數
        Dim Y As Integer
        ' Str keeps a sign position, a space for values that are not negative, so X starts one
        ' past the digit count.
        X = Len(Str(SumTotal))
        Do While X >= 1
            Y = Val(Mid(Str(SumTotal), X, 1))
            I = I + 1
            ' Item throws when the report has no object of that name; the exception reaches the
            ' Catch in 發票401套表列印, which shows it as a message.
            C = oRpt.ReportDefinition.ReportObjects.Item("Sum" & I)
            C.Text = 金額大寫單字(Y)
            X = X - 1
        Loop
        Exit Sub

    End Sub
    ''' <summary>False, with the message shown, when the invoice was not shown for printing.</summary>
    Public Function 發票401套表列印() As Boolean
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim StrSql As String
            Dim C As CrystalDecisions.CrystalReports.Engine.TextObject
            ' Comma joins filtered in WHERE give one row per detail line with the header and
            ' customer fields repeated on each. A customer with no matching EL121 row in EL12
            ' makes the result empty.
            StrSql = "SELECT InvoiceDate,InvoiceMonth,CustomerName,InvoiceAccount,InvoiceMonth,TaxType,T0.Explain AS Explain1,SubTotal,TaxAmount," & _
            "SumTotal,DesignateInvoice,T1.* , " & _
            "T2.客戶全銜 AS CompanyName1,T2.EL129 AS AddressC,t2.EL123 AS Tel FROM D014_SalesInvoice_Main AS T0," & _
                   "D014_SalesInvoice_Details As T1,EL12 AS T2  " & _
                    "WHERE (T0.InvoiceNo=T1.InvoiceNo) AND (T2.EL121=T0.CustomerName) AND "
            ' Single quotes in the invoice number are doubled so it stays inside the SQL string
            ' literal.
            StrSql = StrSql & "(T0.InvoiceNo='" & Replace(txtID.Text.Trim, "'", "''") & "') " & _
             " ORDER BY ItemNo"

            Dim Ds As New System.Data.DataSet

            Dim workTable As DataTable = GetDataTable(StrSql, Ds, "InvoicePrint")
            ' Held as Object so ReportDefinition and SetDataSource are resolved late, at run time.
            Dim oRpt As Object = New P038_401電子發票

            設定401發票列印位置(oRpt)

            '將金額換算為中文大寫，存到發票文字物件中

            Call 設定大寫金額(oRpt)

            '設定應稅免稅零稅字樣
            Select Case TxtTaxType.Text
                ' The match is exact and untrimmed. Each known tax type puts the check mark in one
                ' of Text1 to Text3 and blanks the other two. Any other text leaves all three as
                ' the report defines them.
                Case "應稅"
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text1")
                    C.Text = "√"
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text2")
                    C.Text = ""
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text3")
                    C.Text = ""
                Case "零稅率"
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text1")
                    C.Text = ""
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text2")
                    C.Text = "√"
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text3")
                    C.Text = ""
                Case "免稅"
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text1")
                    C.Text = ""
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text2")
                    C.Text = ""
                    C = oRpt.ReportDefinition.ReportObjects.Item("Text3")
                    C.Text = "√"
            End Select


            ' The data source is bound after every text object has been set, so one pass prepares
            ' the whole report.
            oRpt.SetDataSource(workTable)

            Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = oRpt
            ' The cursor is reset before ShowDialog, which blocks until the viewer closes, so True
            ' is returned only after the user dismisses it.
            Me.Cursor = Cursors.Default
            Frm_DeliveryReport2.ShowDialog()
            Ds = Nothing
            workTable = Nothing
            Return True
        Catch ex As Exception
            ' Any failure, including a missing report object, shows the message and returns the
            ' default False.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Adds the column schema to a table supplied by the caller; adding a column name the table
    ''' already has throws.
    ''' </summary>
    Private Shared Sub GetWorkTable(ByVal workTable As DataTable)
        With workTable.Columns
            .Add("PurchaseControlNo", Type.GetType("System.String"))
            .Add("PurchaseType", Type.GetType("System.String"))
            .Add("CreateDate", Type.GetType("System.String"))
            .Add("MaterialNo", Type.GetType("System.String"))
            .Add("MaterialName", Type.GetType("System.String"))
            .Add("Specification", Type.GetType("System.String"))
            .Add("PurchaseNo", Type.GetType("System.String"))
            .Add("Quantity", Type.GetType("System.Double"))
            .Add("Unit", Type.GetType("System.String"))
            .Add("UnitPrice", Type.GetType("System.Double"))
            .Add("Warehouse", Type.GetType("System.String"))
            .Add("Explain1", Type.GetType("System.String"))
            .Add("FactoryName", Type.GetType("System.String"))

        End With
    End Sub
    Private Sub TxtFactoryName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not beEdit And Not beAddnew Then Exit Sub

    End Sub

    ''' <summary>
    ''' Missing-field messages are concatenated, so one box lists every empty required field. Later
    ''' checks each stop at the first failure and return False.
    ''' </summary>
    Public Function CheckSavedataOK() As Boolean
        Dim ErrMsg As String = ""
        Dim TempBDate As String

        If txtInvoiceAccount.Text = "" Then ErrMsg = ErrMsg & My.Resources.Resources.發票簿欄位必須輸入

        If txtID.Text = "" Then ErrMsg = ErrMsg & My.Resources.Resources.發票號碼欄位必須輸入
        If TxtTaxType.Text = "" Then ErrMsg = ErrMsg & My.Resources.Resources.稅別欄位必須輸入
        If txtInvoiceDate.Text = "" Then ErrMsg = ErrMsg & My.Resources.Resources.發票日期欄位必須輸入
        If ErrMsg <> "" Then
            MsgBox(ErrMsg & vbCrLf & My.Resources.Resources.資料尚未儲存)
            Return False
        End If

        ' yyyyMMdd text becomes yyyy/MM/dd. Shorter text still yields a string here, and the
        ' length test below rejects it.
        TempBDate = Microsoft.VisualBasic.Left(txtInvoiceDate.Text, 4) & "/" & Mid(txtInvoiceDate.Text, 5, 2) & "/" & Microsoft.VisualBasic.Right(txtInvoiceDate.Text, 2)

        If Not (Len(txtInvoiceDate.Text) = 8) Or Not IsDate(TempBDate) Then '日期不是8碼或不是有效日期
            MsgBox(My.Resources.Resources.開單日期 & My.Resources.Resources.日期格式錯誤)
            Return False
        End If

        If 發票編碼檢查(txtID.Text) = False Then Return False

        ' Rows(0) of the Edit table must exist or this throws. Its Tsn is passed with the number,
        ' column and table names.
        If 編號是否重複(txtID.Text, "InvoiceNo", "D014_SalesInvoice_Main", Val(NoNull(Ds.Tables("Edit").Rows(0).Item("Tsn")))) Then
            MsgBox(My.Resources.Resources.發票號碼重複)
            Return False
        End If

        Return True
    End Function

    Private Sub TxtIinvalid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtIinvalid.TextChanged
        ' A trimmed "Y" turns the field red; any other value restores light grey.
        If sender.text.trim = "Y" Then
            sender.BackColor = Color.FromArgb(255, 255, 0, 0)
        Else
            sender.BackColor = Color.FromArgb(255, 239, 239, 239)
        End If
    End Sub

    ''' <summary>
    ''' One handler for all the listed fields; the late-bound sender resets whichever control lost
    ''' focus to white.
    ''' </summary>
    Private Sub TxtCustomerName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCustomerName.LostFocus, txtExplain.LostFocus, txtID.LostFocus, txtInvoiceAccount.LostFocus, txtInvoiceDate.LostFocus, TxtTaxType.LostFocus, TxtDesignateInvoice.LostFocus
        sender.backcolor = Color.White
    End Sub
    Sub 讀取預設程式設定()
        '讀取預設程式設定（以後可以讀取使用者設定檔）

        CombSort.Text = My.Settings.Inv_ListSort
        ' WinForms throws if the saved distance lies outside the splitter's allowed range.
        SplitContainer1.SplitterDistance = My.Settings.Inv_SplitterDistance

    End Sub
#Region "DataGridView編號設定"
    Private Sub DGDetails_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DGDetails.DefaultValuesNeeded
        Dim I As Integer

        If Not beEdit And Not beAddnew Then Exit Sub

        ' Rows.Count already includes the row being added. With two saved rows Count is 3, giving
        ' "03". Right keeps only two digits, so a 100th row would read "00".
        I = DGDetails.Rows.Count
        With e.Row
            .Cells("ItemNo").Value = Microsoft.VisualBasic.Right("00" & I, 2)
        End With
    End Sub

    Private Sub DGDetails_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGDetails.RowsRemoved
        If Not beEdit And Not beAddnew Then Exit Sub

        Dim II As String
        Dim I_Loop As Integer
        ' Count minus one skips the new-row placeholder; the remaining rows are renumbered 01, 02,
        ' … in display order.
        I_Loop = DGDetails.Rows.Count - 1

        For I As Integer = 1 To I_Loop
            II = Microsoft.VisualBasic.Right("00" & I, 2)
            DGDetails.Rows(I - 1).Cells("ItemNo").Value = II
        Next
    End Sub

#End Region
    Private Sub DGDetails_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.RowEnter
        ' Amount is recomputed in CellValidated, so it is locked against typing every time a row
        ' is entered.
        DGDetails.Columns("Amount").ReadOnly = True
    End Sub
    Private Sub DGDetails_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGDetails.DataError
        Dim Str As String
        ' The column index is shown zero-based as raised, while the row number is made 1-based.
        Str = My.Resources.Resources.明細的欄位所輸入的資料不合法或錯誤 + ": " & vbCrLf & vbCrLf & _
        "第" + e.ColumnIndex.ToString() + My.Resources.Resources.個欄位 + vbCrLf & "第" + _
        (e.RowIndex + 1).ToString + My.Resources.Resources.筆記錄 + vbCrLf & vbCrLf + My.Resources.Resources.系統錯誤訊息 + ":" + vbCrLf + vbCrLf + e.Exception.ToString() + vbCrLf + vbCrLf + My.Resources.Resources.請按Esc鍵來取消明細的編輯或輸入一個正確且合法的資料
        MsgBox(Str)
    End Sub
    ''' <summary>
    ''' Two confirmations must both be answered Yes before the database is touched.
    ''' </summary>
    Sub 發票作廢()
        If Me.TxtIinvalid.Text.Trim = "Y" Then
            MsgBox(My.Resources.Resources.本張發票本來就已經作廢不需要重新作廢)
            Exit Sub
        End If

        If MsgBox(My.Resources.Resources.確定要將 & txtID.Text & My.Resources.Resources.這張發票作廢嗎, vbYesNo) = vbNo Then
            Exit Sub
        End If

        If MsgBox(My.Resources.Resources.發票作廢後將無法回復 & vbCrLf & _
           My.Resources.Resources.您的實體發票就一定要作廢 & vbCrLf & vbCrLf & _
           My.Resources.Resources.您仍然確定要將 & txtID.Text & My.Resources.Resources.這張發票作廢嗎, vbYesNo) = vbNo Then
            Exit Sub
        End If

        Dim Po_Conn As Object = Nothing
        ' If the connection cannot be opened, nothing has changed and the routine just returns.
        If OpenConn1(Po_Conn) = False Then Exit Sub '開啟資料庫 
        Dim SqlTrans As Object = Nothing
        If SqlVerFlag = True Then
            SqlTrans = Po_Conn.BeginTransaction(IsolationLevel.ReadCommitted)
        Else
            SqlTrans = Po_Conn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Dim TempID As String
        Dim StrSql As String
        Dim Str2 As String
        Try
            TempID = txtID.Text
            ' Marks the header void, zeroes its three totals and replaces its explanation text.
            StrSql = "Update D014_SalesInvoice_Main set Iinvalid ='Y',SubTotal=0, TaxAmount=0,SumTotal=0 ,Explain='作廢' Where (InvoiceNo='" & Replace(TempID, "'", "''") & "')"

            ' Either update failing rolls back both, so header and details are never left half
            ' voided.
            If Not SqlCommandFun交易(StrSql, Po_Conn, SqlTrans) Then
                SqlTrans.Rollback()
                Po_Conn.close()
                Exit Sub
            End If

            Str2 = "Update D014_SalesInvoice_Details set UnitPrice =0,Amount=0  Where (InvoiceNo='" & Replace(TempID, "'", "''") & "')"

            If Not SqlCommandFun交易(Str2, Po_Conn, SqlTrans) Then
                SqlTrans.Rollback()
                Po_Conn.close()
                Exit Sub
            End If

            ' Commit only after both updates succeed.
            SqlTrans.Commit()
            Po_Conn.close()

        Catch ex As Exception
            SqlTrans.Rollback()
            Po_Conn.close()
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Reached only after a commit; every failure path exits before the invoice is reloaded.
        Call OpenMdb(TempID)
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Call 發票作廢()
    End Sub
    Private Sub ButNewInvoiceNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButNewInvoiceNo.Click
        txtID.Text = 取得新發票號碼(txtInvoiceAccount.Text.Trim)
    End Sub
    ''' <summary>
    ''' Three outcomes. With no book row for the month it warns and returns empty. An empty NowNo
    ''' returns StartNo. Otherwise the next number after NowNo is returned, or empty once it passes
    ''' EndNo.
    ''' </summary>
    Function 取得新發票號碼(ByVal BookMonth As String) As String
        Dim TmpStr, TmpStr2, TmpStr3 As String
        Dim StrSql As String

        StrSql = "Select NowNo, StartNo,EndNo  From D030_InvoiceBook Where (D030_InvoiceBook.InvoiceBookMonth ='" & Replace(BookMonth, "'", "''") & "')"
        Dim Conn As Object = Nothing
        Dim mdr As Object = Nothing
        mdr = SA000_設定連線(StrSql, Conn)
        TmpStr = ""
        TmpStr2 = ""
        TmpStr3 = ""
        If mdr.read = False Then
            MsgBox("發票月份不存在，請確認發票月份是否正確。")
        Else
            If NoNull(mdr("NowNo")) = "" Then '找不到資料
                MsgBox("第一次使用本月發票，使用起始號碼。")
                TmpStr3 = NoNull(mdr("StartNo"))
            Else '找到資料
                分離英數字(NoNull(mdr("NowNo")), TmpStr, TmpStr2)

                ' If 分離英數字 returns prefix "AB" and digits "00001234", Val+1 gives "1235". Len-1 is
                ' 3, so padding yields "00001235" and the result is "AB00001235".
                TmpStr2 = Val(TmpStr2) + 1

                ' Pads to eight digits; numbers already eight or more digits long are left
                ' unpadded.
                Select Case Len(TmpStr2) - 1
                    Case 0
                        TmpStr2 = "0000000" & TmpStr2
                    Case 1
                        TmpStr2 = "000000" & TmpStr2
                    Case 2
                        TmpStr2 = "00000" & TmpStr2

                    Case 3
                        TmpStr2 = "0000" & TmpStr2
                    Case 4
                        TmpStr2 = "000" & TmpStr2
                    Case 5
                        TmpStr2 = "00" & TmpStr2
                    Case 6
                        TmpStr2 = "0" & TmpStr2
                End Select
                TmpStr3 = TmpStr & TmpStr2

                ' Compared as text, so the order is right only when the prefix and length match
                ' EndNo.
                If TmpStr3 > NoNull(mdr("EndNo")) Then
                    MsgBox("目前發票簿發票號碼已經用盡，請選擇其他發票簿。")
                    TmpStr3 = ""
                End If

            End If
        End If
        ' The reader and connection are closed before returning in all three outcomes.
        mdr.close()
        Conn.close()
        Return TmpStr3
    End Function
    Sub 銷貨單呼叫()
        WindowState = FormWindowState.Normal  '設定作業畫面大小為正常大小
        ' The flag is set before ToAddNew begins the new record.
        ISdeliveryCall = True
        Call ToAddNew()
    End Sub
    ' Also on CellEndEdit: Mono's grid raises CellValidated before the typed value reaches the cell.
    Private Sub DGDetails_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellValidated, DGDetails.CellEndEdit
        ' Amount is Quantity times UnitPrice, with blanks counting as 0: 3 × 12.5 gives 37.5. It
        ' uses CurrentRow rather than e.RowIndex, then 計算合計 recomputes the totals.
        If Not beEdit And Not beAddnew Then Exit Sub

        If IsDBNull(DGDetails.Rows(DGDetails.CurrentRow.Index)) Then Exit Sub
        With DGDetails.Rows(DGDetails.CurrentRow.Index)
            .Cells("Amount").Value = Val(NoNull(.Cells("Quantity").Value)) * Val(NoNull(.Cells("UnitPrice").Value))
        End With
        計算合計()

    End Sub

    Private Sub DGDetails_ColumnDividerWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DGDetails.ColumnDividerWidthChanged
    End Sub
    Private Sub DGDetails_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DGDetails.CellToolTipTextNeeded

    End Sub

End Class
