Imports System.Reflection
Imports GarnoNor

''' <summary>The sales-return screen F002 (code 002) on the stand-in, as F000 shows it.</summary>
Public Class F002Tests
    ''' <summary>
    ''' Shared, so it is computed once when the class is first used; the same yyyyMMdd text is
    ''' written as CreateDate and later compared with the saved CreateDate.
    ''' </summary>
    Private Shared ReadOnly Today As String = Format(Now, "yyyyMMdd")

    ''' <summary>Two customers, a delivery note with two lines, and returns RT00000000 (out of the list's range) to RT00000003.</summary>
    Private Sub PutData()
        StandIn.Login()
        ' All five tables are emptied, so each test starts from the same four returns, the
        ' delivery note SA001 and the two customers.
        StandIn.Exec("DELETE FROM EL12; DELETE FROM 銷貨管理主表; DELETE FROM 銷貨管理明細; DELETE FROM D023_DeliveryReturn_Main; DELETE FROM D023_DeliveryReturn_Details")
        StandIn.Exec("INSERT INTO EL12 (EL120, EL121, 業務) VALUES ('C01', N'甲公司', N'王小明'); INSERT INTO EL12 (EL120, EL121, 業務) VALUES ('C02', N'乙公司', N'李大華')")
        ' SA001's lines sum to 350 (100 × 2 = 200 and 50 × 3 = 150); the totals test starts from
        ' that figure.
        StandIn.Exec("INSERT INTO 銷貨管理主表 (單據編號, 客戶, 業務, 稅金類別) VALUES ('SA001', N'甲公司', N'王小明', N'稅外加'); " &
                     "INSERT INTO 銷貨管理明細 (單據編號, 項次, 印件編號, 品名, 出貨數量, 請款數量, 單價, 小計) VALUES ('SA001', 1, 'L001', N'名片', 100, 100, 2, 200); " &
                     "INSERT INTO 銷貨管理明細 (單據編號, 項次, 印件編號, 品名, 出貨數量, 請款數量, 單價, 小計) VALUES ('SA001', 2, 'L002', N'貼紙', 50, 50, 3, 150)")
        ' Each entry is "number,date,customer"; only RT00000000 carries the fixed date 20000105,
        ' which the opening list leaves out.
        For Each r In {"RT00000000,20000105,乙公司", "RT00000001," & Today & ",甲公司", "RT00000002," & Today & ",乙公司", "RT00000003," & Today & ",甲公司"}
            Dim v = r.Split(","c)
            ' {0} is the number, {1} the date written unquoted as a number, {2} the customer;
            ' every header carries SumTotal 100, 5 percent tax of 5 and a total of 105, plus one
            ' line of 50 × 2 = 100.
            StandIn.Exec(String.Format("INSERT INTO D023_DeliveryReturn_Main (DeliveryReturnNo, CustomerName, CreateDate, DeliveryNo, TaxType, TaxRatio, InvoiceType, SumTotal, InvoiceAmount, TaxAmount, InvoiceTotalSum, ReturnSum, CreateUser) " &
                                       "VALUES ('{0}', N'{2}', {1}, 'SA001', N'稅外加', 5, 2, 100, 100, 5, 105, 105, 'tester'); " &
                                       "INSERT INTO D023_DeliveryReturn_Details (DeliveryReturnNo, ItemNo, LabNo, ProductName, ReturnsQuantity, ValuationQuantity, UnitPrice, SubTotal) VALUES ('{0}', 1, 'L001', N'名片', 50, 50, 2, 100)", v(0), v(1), v(2)))
        Next
        ' Only RT00000002 gets this second line (10 × 3 = 30), so tests that open it see two lines
        ' summing to 130.
        StandIn.Exec("INSERT INTO D023_DeliveryReturn_Details (DeliveryReturnNo, ItemNo, LabNo, ProductName, ReturnsQuantity, ValuationQuantity, UnitPrice, SubTotal) VALUES ('RT00000002', 2, 'L002', N'貼紙', 10, 10, 3, 30)")
    End Sub

    Private Sub Show(drive As Action(Of F002_銷貨退回管理))
        ' Assigning Nothing to a My.Forms entry disposes the old form, so the next read creates a
        ' new one and no screen state carries over between tests.
        GarnoNor.My.MyProject.Forms.F002_銷貨退回管理 = Nothing  'a fresh screen, as F000 shows it once
        ' The drive step gets the shown form back, typed as F002_銷貨退回管理.
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F002_銷貨退回管理, Sub(f) drive(CType(f, F002_銷貨退回管理)))
    End Sub

    Private Sub Click(f As F002_銷貨退回管理, name As String)
        ' Toolbar buttons are looked up by item name, so the names the tests pass must match the
        ' BindingNavigator1 items.
        f.BindingNavigator1.Items(name).PerformClick()
        Ui.Pump()
    End Sub

    ''' <summary>Raises a control's own event (GotFocus, DoubleClick, KeyPress) as the user would.</summary>
    Private Sub Raise(c As Object, method As String, e As EventArgs)
        ' The protected OnXxx method is found by name and by the exact argument type, so
        ' OnKeyPress needs a KeyPressEventArgs and the others EventArgs.Empty; invoking it runs
        ' the handlers a user action would.
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Ui.Pump()
    End Sub

    ''' <summary>Focuses a box (its picker opens on ComboBox2), picks an entry and leaves the picker.</summary>
    Private Sub Pick(f As F002_銷貨退回管理, box As TextBox, entry As String)
        Raise(box, "OnGotFocus", EventArgs.Empty)
        ' Focusing any of these boxes is expected to show the shared ComboBox2 picker; the entry
        ' is chosen by its text, and leaving the picker puts it into the box.
        Assert.True(f.ComboBox2.Visible)
        f.ComboBox2.SelectedIndex = f.ComboBox2.Items.IndexOf(entry)
        Raise(f.ComboBox2, "OnLostFocus", EventArgs.Empty)
    End Sub

    Private Function Lines(f As F002_銷貨退回管理, column As String) As String()
        ' The grid's placeholder new row is skipped, so only real lines are returned, each cell
        ' value passed through NoNull.
        Return f.DGDetails.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) NoNull(r.Cells(column).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Opening_lists_the_range_shows_the_last_return_and_moves()
        PutData()
        Show(Sub(f)
                 ' Only the three returns dated today are listed; RT00000000, dated 20000105,
                 ' falls outside the list's date range.
                 Assert.Equal({"RT00000001", "RT00000002", "RT00000003"}, f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                 Assert.Equal("RT00000003", f.txtID.Text)
                 Assert.Equal({"名片"}, Lines(f, "ProductName"))
                 ' Val strips the display format, e.g. "100.00" becomes 100 and prints as "100".
                 Assert.Equal("100", Val(f.LabSumTotal.Text).ToString)
                 ' The stored InvoiceType 2 is shown as this text.
                 Assert.Equal("月結開發票", f.txtInvoiceTypeStr.Text)
                 Click(f, "bnMoveFirst")
                 ' Moving first reaches RT00000000 although the list leaves it out, so navigation
                 ' covers all returns, not just the listed ones.
                 Assert.Equal("RT00000000", f.txtID.Text)
                 Click(f, "bnMovePrevious")
                 ' At the first return, moving back gives this message instead of moving.
                 Assert.Equal({"已經是最前面一筆了。"}, Ui.Texts)
                 Click(f, "bnMoveNext")
                 Click(f, "bnMoveNext")
                 ' Two steps forward from RT00000000 pass RT00000001 and land on RT00000002, whose
                 ' two lines then show.
                 Assert.Equal("RT00000002", f.txtID.Text)
                 Assert.Equal({"名片", "貼紙"}, Lines(f, "ProductName"))
                 Click(f, "bnMoveLast")
                 Assert.Equal("RT00000003", f.txtID.Text)
                 f.bnPosition.Text = "RT00000001"
                 ' ChrW(13) is Enter; typing a number into the position box and pressing it opens
                 ' that return.
                 Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                 Assert.Equal("RT00000001", f.txtID.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Adding_a_return_from_a_delivery_note_saves_header_and_lines()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 ' A new return starts without a number; it gets one only when saved.
                 Assert.Equal("", f.txtID.Text)
                 Pick(f, f.txtCustomerName, "乙公司")
                 Assert.Equal("乙公司", f.txtCustomerName.Text)
                 ' Picking the customer also fills the sales person from EL12's 業務 column for C02.
                 Assert.Equal("李大華", f.txtSalseName.Text)
                 Pick(f, f.txtDeliveryNo, "SA001")
                 ' Picking the delivery note copies both of its lines into the grid.
                 Assert.Equal({"名片", "貼紙"}, Lines(f, "ProductName"))
                 Pick(f, f.txtInvoiceTypeStr, "月結開發票")
                 f.txtTaxRatio.Text = "5"
                 Pick(f, f.txtTaxType, "稅外加")
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(1).Cells("ValuationQuantity")
                 f.DGDetails.CurrentCell.Value = 20D
                 Ui.Pump()
                 Assert.Equal({"200", "60"}, Lines(f, "SubTotal").Select(Function(s) Val(s).ToString))
                 ' 200 + 60 = 260, tax on top at 5 percent is 13, 260 + 13 = 273, and the return
                 ' sum equals the invoice total here.
                 Assert.Equal(260, Val(f.LabSumTotal.Text))
                 Assert.Equal(13, Val(f.txtTaxAmount.Text))
                 Assert.Equal(273, Val(f.txtInvoiceTotalSum.Text))
                 Assert.Equal(273, Val(f.LabReturnSum.Text))
                 Click(f, "bnSave")
                 Assert.Empty(Ui.Texts)
                 ' The new number is one past the highest existing one, RT00000003.
                 Assert.Equal("RT00000004", f.txtID.Text)
                 Assert.Equal({"200", "60"}, Lines(f, "SubTotal").Select(Function(s) Val(s).ToString))
                 Assert.Equal(273, Val(f.txtInvoiceTotalSum.Text))
                 Assert.Contains("RT00000004", f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
             End Sub)
        Dim head = StandIn.Rows("SELECT CustomerName, SelaseName, DeliveryNo, InvoiceType, TaxType, SumTotal, TaxAmount, InvoiceTotalSum, CreateUser, CreateDate FROM D023_DeliveryReturn_Main WHERE DeliveryReturnNo = 'RT00000004'").Rows(0)
        ' Numeric values are compared in their Val form, so a decimal scale such as "260.00" does
        ' not matter; InvoiceType is stored as 2 and CreateUser is expected as tester.
        Assert.Equal({"乙公司", "李大華", "SA001", "2", "稅外加", "260", "13", "273", "tester", Today}, head.ItemArray.Select(Function(o) Val(o.ToString).ToString).Zip(head.ItemArray, Function(n, o) If(IsNumeric(o), n, o.ToString)))
        Dim saved = StandIn.Rows("SELECT ItemNo, ProductName, ValuationQuantity, SubTotal FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000004' ORDER BY ItemNo")
        Assert.Equal({"1 名片 100 200", "2 貼紙 20 60"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(o) If(IsNumeric(o), Val(o.ToString).ToString, o.ToString)))))
    End Sub

    Private Sub Open(f As F002_銷貨退回管理, no As String)
        f.bnPosition.Text = no
        Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal(no, f.txtID.Text)
    End Sub

    Private Sub SetLine(f As F002_銷貨退回管理, row As Integer, column As String, value As Decimal)
        f.DGDetails.CurrentCell = f.DGDetails.Rows(row).Cells(column)
        f.DGDetails.CurrentCell.Value = value
        Ui.Pump()
    End Sub

    ''' <summary>Save and cancel are clicked with a line's cell still being typed in.</summary>
    <Fact>
    Public Sub Editing_a_line_saves_it_and_cancelling_an_edit_brings_the_old_values_back()
        PutData()
        Show(Sub(f)
                 Open(f, "RT00000002")
                 Click(f, "bnEdit")
                 Assert.True(f.bnSave.Visible)
                 ' The cell is still being edited when Save is clicked, so the save must pick up
                 ' the typed 77: 77 × 2 = 154.
                 Ui.TypeInto(f.DGDetails, 0, "ValuationQuantity", "77")
                 Click(f, "bnSave")
                 ' After the save the screen is back to browsing, with Save hidden.
                 Assert.False(f.bnSave.Visible)
                 Click(f, "bnEdit")
                 f.txtExplain.Text = "改過"
                 Ui.TypeInto(f.DGDetails, 1, "UnitPrice", "9")
                 Ui.Answer(DialogResult.No)
                 ' The first cancel is answered No, so the edit stays open; the second, answered
                 ' Yes, brings back the saved values.
                 Click(f, "bnCancel")
                 Assert.True(f.bnSave.Visible)
                 Ui.Answer(DialogResult.Yes)
                 Click(f, "bnCancel")
                 Assert.Equal({"確定放棄編輯? ", "確定放棄編輯? "}, Ui.Texts)
                 Assert.False(f.bnSave.Visible)
                 Assert.Equal("", f.txtExplain.Text)
                 Assert.Equal({"154", "30"}, Lines(f, "SubTotal").Select(Function(v) Val(v).ToString))
                 Click(f, "bnMoveFirst")
                 ' Moving to RT00000000 reloads the grid with that return's single line.
                 Assert.Equal({"名片"}, Lines(f, "ProductName"))
             End Sub)
        ' The header total is 154 + 30 = 184, and the save set ModifyUser.
        Assert.Equal("184 tester", String.Join(" ", StandIn.Rows("SELECT SumTotal, ModifyUser FROM D023_DeliveryReturn_Main WHERE DeliveryReturnNo = 'RT00000002'").Rows(0).ItemArray.Select(Function(o) If(IsNumeric(o), Val(o.ToString).ToString, o.ToString))))
        Assert.Equal({"154", "30"}, StandIn.Rows("SELECT SubTotal FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000002' ORDER BY ItemNo").Rows.Cast(Of DataRow).Select(Function(r) Val(r(0).ToString).ToString))
    End Sub

    <Fact>
    Public Sub A_line_removed_in_an_edit_is_gone_after_the_save()
        PutData()
        Show(Sub(f)
                 Open(f, "RT00000002")
                 Click(f, "bnEdit")
                 ' Deleting through the DataRowView only marks the row deleted in the bound table;
                 ' the save has to carry that deletion to the database.
                 CType(f.DGDetails.Rows(0).DataBoundItem, DataRowView).Delete()
                 Click(f, "bnSave")
                 Assert.Empty(Ui.Texts)
             End Sub)
        ' Only ItemNo 2, with subtotal 30, is left after the save.
        Assert.Equal({"2 30"}, StandIn.Rows("SELECT ItemNo, SubTotal FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000002'").Rows.Cast(Of DataRow).Select(Function(r) Val(r(0).ToString) & " " & Val(r(1).ToString)))
    End Sub

    <Fact>
    Public Sub Deleting_a_return_removes_header_and_lines_and_shows_the_next()
        PutData()
        Show(Sub(f)
                 Open(f, "RT00000002")
                 Click(f, "bnDelete")
                 ' One confirmation text is expected, and the screen then moves on to the
                 ' following return, RT00000003.
                 Assert.Equal({"確定要刪除嗎?"}, Ui.Texts)
                 Assert.Equal("RT00000003", f.txtID.Text)
                 Assert.DoesNotContain("RT00000002", f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
             End Sub)
        ' Both the header and the lines of RT00000002 are gone from the database.
        Assert.Equal(0, StandIn.Rows("SELECT DeliveryReturnNo FROM D023_DeliveryReturn_Main WHERE DeliveryReturnNo = 'RT00000002'").Rows.Count)
        Assert.Equal(0, StandIn.Rows("SELECT Tsn FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000002'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Double_clicks_fill_the_pay_month_the_invoice_date_and_the_invoice_amount()
        PutData()
        Show(Sub(f)
                 Open(f, "RT00000001")
                 Raise(f.txtPayMonth, "OnDoubleClick", EventArgs.Empty)
                 ' While browsing, the double-click leaves the pay month empty.
                 Assert.Equal("", f.txtPayMonth.Text)
                 Click(f, "bnEdit")
                 Raise(f.txtPayMonth, "OnDoubleClick", EventArgs.Empty)
                 ' During an edit it fills in the current yyyyMM.
                 Assert.Equal(Format(Now, "yyyyMM"), f.txtPayMonth.Text)
                 f.txtPayMonth.Text = "202001"
                 Ui.Answer(DialogResult.No)
                 Raise(f.txtPayMonth, "OnDoubleClick", EventArgs.Empty)
                 ' With a month already there, the double-click asks first, and No keeps 202001.
                 Assert.Equal("202001", f.txtPayMonth.Text)
                 Raise(f.txtInvoiceDate, "OnDoubleClick", EventArgs.Empty)
                 ' The invoice date double-click fills in today's date without asking.
                 Assert.Equal(Today, f.txtInvoiceDate.Text)
                 f.txtInvoiceTypeStr.Text = "自訂發票"
                 f.txtInvoiceAmount.Text = "1"
                 Raise(f.txtInvoiceAmount, "OnDoubleClick", EventArgs.Empty)
                 ' For a custom invoice the amount 1 is replaced by 100, this return's SumTotal;
                 ' the count of 1 shows that only the pay-month question was asked.
                 Assert.Equal(100, Val(f.txtInvoiceAmount.Text))
                 Assert.Equal(1, Ui.Texts.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub The_list_pane_hides_and_shows_and_closing_while_editing_asks()
        PutData()
        Show(Sub(f)
                 Click(f, "bnList")
                 ' bnList toggles the list pane: one click collapses it and the next shows it
                 ' again.
                 Assert.True(f.SplitContainer1.Panel1Collapsed)
                 Click(f, "bnList")
                 Assert.False(f.SplitContainer1.Panel1Collapsed)
                 Click(f, "bnEdit")
                 Ui.Answer(DialogResult.No)
                 f.Close()
                 Ui.Pump()
                 ' Closing during an edit asks first; No cancels the close and the form stays
                 ' visible, while Yes lets it close.
                 Assert.True(f.Visible)
                 Ui.Answer(DialogResult.Yes)
                 f.Close()
                 Ui.Pump()
                 Assert.False(f.Visible)
                 Assert.Equal({"資料尚未儲存, 仍要離開本作業嗎?", "資料尚未儲存, 仍要離開本作業嗎?"}, Ui.Texts)
             End Sub)
    End Sub

    <Fact>
    Public Sub Exit_closes_the_window_while_browsing_without_asking()
        PutData()
        Show(Sub(f)
                 Click(f, "bnExit")
                 ' While browsing there is nothing unsaved, so Exit closes without a question.
                 Assert.False(f.Visible)
                 Assert.Empty(Ui.Texts)
             End Sub)
    End Sub

    ''' <summary>計算 on the delivery note's lines (350): each tax type, an empty ratio (a new return's), zero-rated with and without an invoice, a custom invoice's amount with the tax included.</summary>
    <Fact>
    Public Sub The_totals_follow_the_tax_type_the_invoice_kind_and_the_ratio()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 Pick(f, f.txtDeliveryNo, "SA001")
                 f.txtInvoiceTypeStr.Text = "月結開發票"
                 ' Totals sets the tax type, lets the screen recompute, and returns the sum,
                 ' invoice amount, tax, invoice total and return sum as Val text.
                 Dim Totals = Function(taxType As String)
                                  f.txtTaxType.Text = taxType
                                  Ui.Pump()
                                  Return String.Join(" ", {f.LabSumTotal, f.txtInvoiceAmount, f.txtTaxAmount, f.txtInvoiceTotalSum, f.LabReturnSum}.Select(Function(c) Val(c.Text).ToString))
                              End Function
                 Assert.Equal("", f.txtTaxRatio.Text)
                 ' With the ratio still empty, no tax is added and every figure stays 350.
                 Assert.Equal("350 350 0 350 350", Totals("稅外加"))
                 f.txtTaxRatio.Text = "5"
                 ' 5 percent on top of 350 is 17.5, shown as 18, giving 368.
                 Assert.Equal("350 350 18 368 368", Totals("稅外加"))
                 ' With tax included, 350 / 1.05 = 333.33 is shown as 333, and the tax is the
                 ' remainder, 17.
                 Assert.Equal("350 333 17 350 350", Totals("稅內含"))
                 Assert.Equal("350 350 0 350 350", Totals("零稅率"))
                 f.txtInvoiceTypeStr.Text = "不開發票"
                 ' Without an invoice, the invoice amount and total drop to 0 while the return sum
                 ' stays at the lines' 350.
                 Assert.Equal("350 0 0 0 350", Totals("零稅率"))
                 f.txtInvoiceTypeStr.Text = "自訂發票"
                 f.txtInvoiceAmount.Text = "1050"
                 ' The custom amount 1050 is kept and treated as tax-included: 1050 / 1.05 = 1000,
                 ' so the tax is 50; the return sum still follows the lines.
                 Assert.Equal("350 1050 50 1050 350", Totals("稅內含"))
                 Assert.Empty(Ui.Texts)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_line_that_fails_to_save_rolls_the_whole_return_back()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 Pick(f, f.txtCustomerName, "甲公司")
                 Pick(f, f.txtDeliveryNo, "SA001")
                 ' Too large for decimal(18,2): the second line cannot be written.
                 SetLine(f, 1, "ReturnsQuantity", 1.0E+17D)
                 Click(f, "bnSave")
                 ' One message for the failed line, and Save stays visible, so the screen remains
                 ' in the add.
                 Assert.Single(Ui.Texts)
                 Assert.True(f.bnSave.Visible)
             End Sub)
        ' These are still the four headers and five lines PutData wrote, so nothing of the new
        ' return remains.
        Assert.Equal(4, StandIn.Rows("SELECT DeliveryReturnNo FROM D023_DeliveryReturn_Main").Rows.Count)
        Assert.Equal(5, StandIn.Rows("SELECT Tsn FROM D023_DeliveryReturn_Details").Rows.Count)
    End Sub

    ''' <summary>The header is refused after the lines were written (a custom invoice amount too large for decimal(18,2)); Save is clicked again with the amount put right.</summary>
    <Fact>
    Public Sub A_save_retried_after_the_header_was_refused_writes_the_lines()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 Pick(f, f.txtCustomerName, "甲公司")
                 Pick(f, f.txtDeliveryNo, "SA001")
                 Pick(f, f.txtInvoiceTypeStr, "自訂發票")
                 f.txtInvoiceAmount.Text = "100000000000000000"
                 Click(f, "bnSave")
                 ' The first save gives one message; the second, with the amount put right, adds
                 ' none and ends the edit.
                 Assert.Single(Ui.Texts)
                 f.txtInvoiceAmount.Text = "350"
                 Click(f, "bnSave")
                 Assert.Single(Ui.Texts)
                 Assert.False(f.bnSave.Visible)
             End Sub)
        ' Exactly two lines under RT00000004 show the retry wrote each line once, not again on top
        ' of the first attempt's lines.
        Assert.Equal({"名片", "貼紙"}, StandIn.Rows("SELECT ProductName FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000004' ORDER BY ItemNo").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    ''' <summary>A custom invoice's amount (1000) is not the lines' sum (350): the saved return shows it, and an edit saved untouched keeps it.</summary>
    <Fact>
    Public Sub A_saved_custom_invoice_shows_its_own_amount_and_an_edit_keeps_it()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 Pick(f, f.txtCustomerName, "甲公司")
                 Pick(f, f.txtDeliveryNo, "SA001")
                 Pick(f, f.txtInvoiceTypeStr, "自訂發票")
                 f.txtTaxRatio.Text = "5"
                 Pick(f, f.txtTaxType, "稅外加")
                 f.txtInvoiceAmount.Text = "1000"
                 Click(f, "bnSave")
                 ' The saved return shows the typed 1000, not the lines' 350.
                 Assert.Equal(1000, Val(f.txtInvoiceAmount.Text))
                 Click(f, "bnEdit")
                 Click(f, "bnSave")
                 Assert.Empty(Ui.Texts)
             End Sub)
        ' 1000 plus 5 percent tax of 50 gives 1050; the untouched edit saved these back unchanged.
        Assert.Equal("1000 50 1050", String.Join(" ", StandIn.Rows("SELECT InvoiceAmount, TaxAmount, InvoiceTotalSum FROM D023_DeliveryReturn_Main WHERE DeliveryReturnNo = 'RT00000004'").Rows(0).ItemArray.Select(Function(o) Val(o.ToString))))
    End Sub
End Class
