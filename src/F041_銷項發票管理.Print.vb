' Deletes invoice detail lines from the grid and prints the current invoice for a partial form
' class. SetButtons enables the navigator buttons from MyTableStatus and MyId. Printing starts at
' bnPrint_Click, which calls 發票列印. That routine picks a report routine from the invoice-type text
' in Label4. When the report routine returns True, it writes the print date for MyId and passes
' MyId to OpenMdb. 油單式發票列印 first reads the issuing company from the invoice book, then loads the
' invoice rows into a Crystal report shown in a modal viewer.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

#Region "變數"
#End Region

    Private Sub ApproachMenu1(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Deleting a line is allowed only in edit or add mode; otherwise the menu action does
        ' nothing.
        If (beEdit = False) And (beAddnew = False) Then
            Exit Sub
        End If
        ' Refuses only the last row, the new-row placeholder. With 5 rows (4 data rows plus the
        ' placeholder), indexes 0–3 can be deleted, and 4 is refused.
        If DGDetails.CurrentCell.RowIndex >= DGDetails.Rows.Count - 1 Then
            MsgBox("選取的資料列無效")
            Exit Sub
        End If
        If MsgBox("確定刪除這一行嗎? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' The line is deleted through its bound row: Mono's grid does not delete a bound line with Rows.RemoveAt.
                Dim Row As Object = DGDetails.Rows(DGDetails.CurrentCell.RowIndex).DataBoundItem
                ' The cell is left first: Mono's grid opens the right-clicked cell and would end that edit in the next line.
                DGDetails.CurrentCell = Nothing
                ' After the row is deleted, the totals are recomputed from the lines that remain.
                Row.Delete()
                計算合計()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally

            End Try
        End If
    End Sub
    Sub SetButtons()
        ' Navigation and add work only when MyTableStatus is 0.
        bnMoveFirst.Enabled = (MyTableStatus = 0)
        bnMovePrevious.Enabled = (MyTableStatus = 0)
        bnMoveNext.Enabled = (MyTableStatus = 0)
        bnMoveLast.Enabled = (MyTableStatus = 0)
        bnAddNew.Enabled = (MyTableStatus = 0)
        ' Not binds looser than =, so this reads Not (MyId = Nothing): edit, delete and print also
        ' need a current invoice number.
        bnEdit.Enabled = (MyTableStatus = 0) And (Not MyId = Nothing)
        bnPosition.ReadOnly = Not (MyTableStatus = 0)
        bnDelete.Enabled = (MyTableStatus = 0) And (Not MyId = Nothing)
        bnPrint.Enabled = (MyTableStatus = 0) And (Not MyId = Nothing)
    End Sub
    '*******************
    '列印單式發票
    Private Sub bnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bnPrint.Click
        發票列印()
    End Sub
    Sub 發票列印()
        Dim StrSql As String
        '檢查是否已經列印過
        If TxtPrintDate.Text.Trim = "" Then

        Else
            ' A non-empty print date means the invoice was printed before, so a reprint needs
            ' confirmation.
            If MsgBox(My.Resources.本張發票已經列印過了是否重新列印, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Both Chinese spellings and a spaced variant are accepted. Any other type ends here
        ' without a print date being written.
        Select Case Label4.Text.Trim
            Case "電子發票", "电子发票"
                If 油單式發票列印() = False Then Exit Sub
            Case "401發票", "401发票", "401 發票"
                If 發票401套表列印() = False Then Exit Sub
            Case Else
                MsgBox(My.Resources.手開發票不需要列印, MsgBoxStyle.OkOnly)
                Exit Sub
        End Select

        '改變電子發票的列印狀態
        StrSql = "Update D014_SalesInvoice_Main Set PrintDate=" & Format(Now, "yyyyMMdd") & "  Where (InvoiceNo = '" & Replace(MyId, "'", "''") & "' ) "

        ' For the electronic invoice, this runs once the modal viewer closes, whether or not a
        ' page was actually printed.
        SqlCommandFun(StrSql)
        OpenMdb(MyId)

    End Sub
    ''' <summary>False, with the message shown, when the invoice was not shown for printing.</summary>
    Function 油單式發票列印() As Boolean
        Dim ComNameT As String = "", ComAdd As String = "", ComTaxNo As String = "", ComTel As String = ""
        Dim Reader As Object = Nothing
        Dim Conn As Object = Nothing
        '讀取資料庫公司行號資料表取得本公司資料
        Dim strsql As Object = "SELECT TOP 1 T1.*  FROM D030_InvoiceBook AS T0  " _
                                & ",CompanyAccount AS T1  WHERE  (T0.InvoiceAccount=T1.CompanyNo) AND ( t0.InvoiceBookMonth='" _
                                & Replace(txtInvoiceAccount.Text.Trim, "'", "''") & "')"
        ' The TOP 1 query joins the invoice book to CompanyAccount through InvoiceAccount =
        ' CompanyNo. It filters on InvoiceBookMonth equal to txtInvoiceAccount, so only the first
        ' matching company is used.
        Reader = SA000_設定連線(strsql, Conn)
        If Reader.READ Then
            ComNameT = Reader("CompanyName").ToString.Trim
            ComAdd = Reader("AddressC").ToString.Trim
            ComTaxNo = Reader("CompanyNo").ToString.Trim
            ComTel = Reader("Tel").ToString.Trim
            Reader.CLOSE()
            Conn.CLOSE()
        Else
            ' If no book row matches, the reader and connection are still closed. The function
            ' then returns the Boolean default, False, and no report is built.
            MsgBox("發票簿無此發票公司資料。")
            Reader.CLOSE()
            Conn.CLOSE()
            Exit Function
        End If
        '*************************************************


        Me.Cursor = Cursors.WaitCursor
        Try
            ' This is an inner join on customer name to EL12, so an invoice whose customer is
            ' missing from EL12 returns no rows. ItemNo keeps the lines in item order.
            strsql = "SELECT InvoiceDate,InvoiceMonth,CustomerName,InvoiceAccount,InvoiceMonth,TaxType," _
                    & " T0.Explain AS Explain1,SubTotal,TaxAmount,SumTotal,DesignateInvoice,T1.* , T2.客戶全銜 AS CompanyName1,T2.el127 AS CompanyNo,T2.EL129 AS AddressC,t2.EL123 AS Tel" _
                    & " FROM  D014_SalesInvoice_Main AS T0,D014_SalesInvoice_Details As T1,EL12 AS T2  WHERE" _
                    & " (T0.InvoiceNo=T1.InvoiceNo) AND (T2.EL121=T0.CustomerName) AND (T0.InvoiceNo='" & Replace(MyId, "'", "''") & "') " _
                    & " ORDER BY ItemNo"
            Dim Ds1 As New DataSet
            Dim Dt1 As DataTable = GetDataTable(strsql, Ds1, "InvoicePrint")


            Dim Rpt As Object = New P037_油單式發票
            Rpt.SetDataSource(Dt1)
            Dim txtNAME As TextObject
            ' The company fields read earlier fill the named text objects in the report header.
            txtNAME = Rpt.ReportDefinition.ReportObjects.Item("txtCompanyName")
            txtNAME.Text = ComNameT

            txtNAME = Rpt.ReportDefinition.ReportObjects.Item("txtCompanyAddress")
            txtNAME.Text = ComAdd

            txtNAME = Rpt.ReportDefinition.ReportObjects.Item("txtTEL")
            txtNAME.Text = ComTel
            txtNAME = Rpt.ReportDefinition.ReportObjects.Item("txtCompanyNo")
            txtNAME.Text = ComTaxNo
            Ds1 = Nothing
            Dt1 = Nothing
            Dim Sec As CrystalDecisions.CrystalReports.Engine.Section
            Sec = Rpt.ReportDefinition.Sections("Section1")
            ' The top margin is the InvoicePrtTop option times 38: an option of 5 gives 190. Val
            ' turns non-numeric text into 0.
            Sec.Height = Val(取得系統選項設定("InvoicePrtTop", 0)) * 38
            Sec = Rpt.ReportDefinition.Sections("Section5")
            ' The bottom section is 690 plus InvoicePrtBom times 38: an option of 2 gives 766.
            Sec.Height = 690 + Val(取得系統選項設定("InvoicePrtBom", 0)) * 38
            Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = Rpt
            Me.Cursor = Cursors.Default
            ' ShowDialog blocks until the viewer is closed, and only then does the function return
            ' True.
            Frm_DeliveryReport2.ShowDialog()
            Return True
        Catch ex As Exception
            ' On any exception the cursor is restored and the message shown. The function falls
            ' through to its default False, so no print date is written.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
            Ds = Nothing
        End Try
    End Function

End Class
