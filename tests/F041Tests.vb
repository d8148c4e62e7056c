Imports System.Reflection
Imports GarnoNor
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The sales-invoice screen F041 (code 016) and its print-offset dialog F081, on the stand-in, as F000 shows them.</summary>
Public Class F041Tests
    ''' <summary>
    ''' Res reads string properties of this type, so the expected messages come from the same
    ''' resources as the screen's.
    ''' </summary>
    Private Shared ReadOnly R As Type = GetType(GarnoNor.My.Resources.Resources)

    ''' <summary>
    ''' Three books (電子發票 at AB…10 of 50, 401發票 unused, 手開發票 used up), a company, two customers, delivery note
    ''' SA0001 with two lines, a 401 print set, the tax rate and offsets, and invoices AB00000009, AB00000010, CD00000001.
    ''' </summary>
    Private Sub PutData(Optional deliveryId As String = "")
        StandIn.Login()
        ' With "SA0001" the screen is expected to start a new invoice filled from that delivery
        ' note; with the default empty value it opens without one.
        GarnoNor.DeliveryID = deliveryId
        ' The books cover the new-number cases: B1 continues after AB00000010, B2 has no current
        ' number, and B3's current number equals its end. 系統選項設定 holds tax rate 5 and print
        ' offsets Top 3 and Bottom 2, with no Left.
        StandIn.Exec("DELETE FROM D014_SalesInvoice_Main; DELETE FROM D014_SalesInvoice_Details; DELETE FROM D030_InvoiceBook; DELETE FROM CompanyAccount; DELETE FROM EL12; " &
            "DELETE FROM 銷貨管理主表; DELETE FROM 銷貨管理明細; DELETE FROM D002_LabelWorkMain; DELETE FROM D033_InvoicePrintSet_Main; DELETE FROM D033_InvoicePrintSet_Details; DELETE FROM 系統選項設定; " &
            "INSERT INTO CompanyAccount (CompanyNo, CompanyName, AddressC, Tel) VALUES ('12345678', N'測試印刷', N'台北市中山路1號', '02-1234567'); " &
            "INSERT INTO D030_InvoiceBook (InvoiceBookMonth, InvoiceAccount, InvoiceType, StartNo, EndNo, NowNo) VALUES ('B1', '12345678', N'電子發票', 'AB00000001', 'AB00000050', 'AB00000010'), " &
            "('B2', '12345678', N'401發票', 'CD00000001', 'CD00000003', NULL), ('B3', '12345678', N'手開發票', 'EF00000001', 'EF00000099', 'EF00000099'); " &
            "INSERT INTO EL12 (EL120, EL121, 客戶全銜, EL123, EL127, EL129) VALUES ('C01', N'甲公司', N'甲股份有限公司', '03-7654321', '87654321', N'新竹市'), ('C02', N'乙公司', N'乙有限公司', '04-1111111', '11112222', N'台中市'); " &
            "INSERT INTO 銷貨管理主表 (單據編號, 客戶, 稅金類別) VALUES ('SA0001', N'甲公司', N'應稅'); " &
            "INSERT INTO 銷貨管理明細 (單據編號, 項次, 印件編號, 品名, 請款數量, 單位, 單價, 小計) VALUES ('SA0001', 1, 'L001', N'標籤A', 100, N'張', 2.5, 250), ('SA0001', 2, 'L002', N'標籤B', 50, N'捲', 10, 500); " &
            "INSERT INTO D002_LabelWorkMain (LabNo, PartNo, OrderNo) VALUES ('L001', 'P-1', 'PO-9'); " &
            "INSERT INTO D033_InvoicePrintSet_Main (InvoicePrintSettNo, BlowHeight) VALUES ('S1', 20); " &
            "INSERT INTO D033_InvoicePrintSet_Details (InvoicePrintSettNo, ItemName, I_Left, I_top) VALUES ('S1', N'發票號碼', 10, 5), ('S1', N'個', 30, 40); " &
            "INSERT INTO 系統選項設定 (名稱, 值) VALUES (N'發票稅率', '5'), ('InvoicePrtTop', '3'), ('InvoicePrtBom', '2'); " &
            "INSERT INTO D014_SalesInvoice_Main (InvoiceNo, InvoiceDate, InvoiceAccount, CustomerName, TaxType, SubTotal, TaxAmount, SumTotal) VALUES " &
            "('AB00000009', 20250510, 'B1', N'甲公司', N'應稅', 1000, 50, 1050), ('AB00000010', 20250520, 'B1', N'乙公司', N'應稅', 200, 10, 210), ('CD00000001', 20250415, 'B2', N'甲公司', N'零稅率', 300, 0, 300); " &
            "INSERT INTO D014_SalesInvoice_Details (InvoiceNo, ItemNo, ProductName, Quantity, Unit, UnitPrice, Amount) VALUES " &
            "('AB00000009', 1, N'貼紙', 10, N'張', 60, 600), ('AB00000009', 2, N'標籤', 4, N'捲', 100, 400), ('AB00000010', 1, N'吊牌', 20, N'張', 10, 200), ('CD00000001', 1, N'封條', 3, N'捲', 100, 300)")
    End Sub

    Private Sub Show(drive As Action(Of F041_銷項發票管理))
        ' Assigning Nothing to a My.Forms instance disposes any earlier screen, so the read on the
        ' next line creates a new one.
        GarnoNor.My.MyProject.Forms.F041_銷項發票管理 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F041_銷項發票管理, Sub(f) drive(CType(f, F041_銷項發票管理)))
    End Sub

    Private Shared Function Res(name As String) As String
        ' The property is static, so GetValue takes Nothing; a wrong name makes GetProperty return
        ' Nothing and the call throw.
        Return CStr(R.GetProperty(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing))
    End Function

    Private Sub Click(item As ToolStripItem)
        item.PerformClick()
        Ui.Pump()
    End Sub

    Private Sub Click(f As F041_銷項發票管理, name As String)
        ' Items(name) returns Nothing for an unknown name, so a renamed button makes the click
        ' throw.
        Click(f.BindingNavigator1.Items(name))
    End Sub

    Private Sub Raise(c As Object, method As String, e As EventArgs)
        ' The protected On… method is found by the argument's runtime type, so a KeyPressEventArgs
        ' picks OnKeyPress and a MouseEventArgs picks OnMouseDown.
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Ui.Pump()
    End Sub

    ''' <summary>Leaves the new invoice the screen starts with (its cancel asks), as the browsing buttons are hidden while adding.</summary>
    Private Sub Browse(f As F041_銷項發票管理)
        Ui.Answer(DialogResult.Yes)
        Click(f, "bnCancel")
        ' Cleared so each test counts only the messages of its own steps.
        Ui.Texts.Clear()
    End Sub

    Private Sub Open(f As F041_銷項發票管理, no As String)
        f.bnPosition.Text = no
        ' Enter on bnPosition's text box jumps to the invoice whose number was typed.
        Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Function Lines(f As F041_銷項發票管理, column As String) As String()
        ' The new-row line is skipped, and each value goes through NoNull before comparison.
        Return f.DGDetails.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) NoNull(r.Cells(column).Value)).ToArray()
    End Function

    Private Function Nums(values As IEnumerable(Of String)) As String()
        ' Val makes numbers comparable whatever their stored scale: "100.00" becomes "100", and an
        ' empty amount becomes "0".
        Return values.Select(Function(v) Val(v).ToString).ToArray()
    End Function

    Private Function Db(sql As String) As String()
        ' Non-string numeric columns go through Val, so a stored 750.00 reads "750"; strings, even
        ' all-digit ones, are kept as they are; each row's values are joined by spaces.
        Return StandIn.Rows(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(o) If(IsNumeric(o) AndAlso Not TypeOf o Is String, Val(o.ToString).ToString, NoNull(o))))).ToArray()
    End Function

    ''' <summary>Runs a step that opens a modal window of type T; drives that window once it is shown and gives it back.</summary>
    Private Function WhenShown(Of T As Form)(action As Action, drive As Action(Of T)) As T
        ' Stays Nothing when no visible T appears, so a caller can assert that the window opened.
        Dim seen As T = Nothing
        ' action does not return while the modal window is up; the timer tick runs during that
        ' wait and is where the window is driven.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim w = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                       ' Once a window is seen, later ticks return at once, so
                                       ' drive runs only once.
                                       If w Is Nothing OrElse seen IsNot Nothing Then Return
                                       seen = w
                                       drive(w)
                                       ' A window that drive left open is closed here, so action
                                       ' can return.
                                       If w.Visible Then w.Close()
                                   End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    ''' <summary>Types a line as the user does: each cell made current, typed and left; the unit picked in the combo laid over its cell.</summary>
    Private Sub TypeLine(f As F041_銷項發票管理, row As Integer, name As String, quantity As String, price As String)
        ' Each entry is "column|text" in tab order; moving to the next cell ends the edit of the
        ' one before, so Explain comes last to commit UnitPrice.
        For Each c In {"ProductName|" & name, "Quantity|" & quantity, "Unit|", "UnitPrice|" & price, "Explain|"}
            Dim v = c.Split("|"c)
            If v(1) <> "" Then Ui.TypeInto(f.DGDetails, row, v(0), v(1)) : Continue For
            ' Empty entries only make the cell current; for Unit that shows the combo, and its
            ' first item (張 in these tests) is picked.
            f.DGDetails.CurrentCell = f.DGDetails.Rows(row).Cells(v(0))
            Ui.Pump()
            If v(0) = "Unit" Then f.ComboBox5.SelectedIndex = 0
        Next
    End Sub

    Private Function Totals(f As F041_銷項發票管理) As String()
        Return Nums({f.TxtSubTotal.Text, f.TxtTaxAmount.Text, f.TxtSumTotal.Text})
    End Function

    Private Function Printed(f As F041_銷項發票管理) As ReportDocument
        ' Whatever Viewer.Capture returns for the print click; the tests expect Nothing when
        ' printing is declined or refused.
        Return Viewer.Capture(Sub() Click(f, "bnPrint"))
    End Function

    <Fact>
    Public Sub Opening_lists_the_range_shows_the_last_invoice_then_starts_a_new_one_from_the_delivery_note()
        PutData()
        Show(Sub(f)
                 ' All three seeded invoices are listed in number order.
                 Assert.Equal({"AB00000009", "AB00000010", "CD00000001"}, f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("InvoiceNo").Value)))
                 ' Sort choice 2 reorders the list so 乙公司's invoice comes first.
                 f.CombSort.SelectedIndex = 2
                 Ui.Pump()
                 Assert.Equal({"乙公司", "甲公司", "甲公司"}, f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("CustomerName").Value)))
                 ' With no delivery note, the screen opens adding a new, unnumbered invoice.
                 Assert.True(f.bnSave.Visible)
                 Assert.Equal("", f.txtID.Text)
                 Ui.TypeInto(f.DGDetails, 0, "ProductName", "pen")  'cancelled with the cell still being typed in
                 Ui.Answer(DialogResult.Yes)
                 Click(f, "bnCancel")
                 ' After the confirmed cancel, the screen shows the last invoice, CD00000001, with
                 ' its book B2's type and the company name, and no cell is left editing.
                 Assert.Equal("CD00000001", f.txtID.Text)
                 Assert.Equal("401發票", f.Label4.Text)
                 Assert.Equal("測試印刷", f.LabCompany.Text)
                 Assert.Equal({"封條"}, Lines(f, "ProductName"))
                 Assert.False(f.DGDetails.IsCurrentCellInEditMode)
                 Click(f, "bnMoveFirst")
                 Assert.Equal({"貼紙", "標籤"}, Lines(f, "ProductName"))
             End Sub)
        PutData("SA0001")
        Show(Sub(f)
                 ' The customer and tax type come from SA0001's header, and the lines from its
                 ' details.
                 Assert.Equal("甲公司", f.TxtCustomerName.Text)
                 Assert.Equal("應稅", f.TxtTaxType.Text)
                 Assert.Equal({"標籤A", "標籤B"}, Lines(f, "ProductName"))
                 Assert.Equal({"100", "50"}, Nums(Lines(f, "Quantity")))
                 Assert.Equal({"張", "捲"}, Lines(f, "Unit"))
                 ' Explain joins PartNo and OrderNo from D002_LabelWorkMain for the line's 印件編號:
                 ' L001 has a row (P-1, PO-9), L002 has none and stays empty.
                 Assert.Equal({"P-1 PO-9", ""}, Lines(f, "Explain"))
                 ' 250 + 500 = 750; 5% tax is 37.5, shown as 38; 750 + 38 = 788.
                 Assert.Equal({"750", "38", "788"}, Totals(f))
                 Assert.Empty(Ui.Texts)
             End Sub)
        ' A start line with code 016 and SA0001 is expected to open this screen and then end.
        Assert.Equal({"FORM F041_銷項發票管理", "ENDED"}, Launcher.Run("1,測試公司,tester,016,app,zh-TW,rpt,SA0001"))
    End Sub

    <Fact>
    Public Sub The_button_beside_the_number_takes_the_next_number_of_the_book()
        PutData()
        ' B4 has only a number range, with no account or type.
        StandIn.Exec("INSERT INTO D030_InvoiceBook (InvoiceBookMonth, StartNo, EndNo, NowNo) VALUES ('B4', 'GH00000001', 'GH00009999', 'GH00000999')")
        Show(Sub(f)
                 ' Each case is "book|expected number|expected message". B4 steps GH00000999 to
                 ' GH00001000, carrying into the next digit and keeping eight digits. B1 continues
                 ' after AB00000010. B2 has no current number, so it starts at its StartNo with a
                 ' notice. B3 is used up and B9 does not exist, so both leave the number empty
                 ' with a message.
                 For Each c In {"B4|GH00001000|", "B1|AB00000011|", "B2|CD00000001|第一次使用本月發票，使用起始號碼。", "B3||目前發票簿發票號碼已經用盡，請選擇其他發票簿。", "B9||發票月份不存在，請確認發票月份是否正確。"}
                     Dim v = c.Split("|"c)
                     Ui.Texts.Clear()
                     f.txtInvoiceAccount.Text = v(0)
                     f.ButNewInvoiceNo.PerformClick()
                     Ui.Pump()
                     Assert.Equal(v(1), f.txtID.Text)
                     Assert.Equal(If(v(2) = "", {}, {v(2)}), Ui.Texts.ToArray())
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub Lines_pick_unit_and_type_work_out_amount_and_totals_and_delete_from_the_menu()
        PutData("SA0001")
        Show(Sub(f)
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(0).Cells("Unit")
                 Ui.Pump()
                 ' Making the Unit cell current lays ComboBox5 over it with 張 and 捲.
                 Assert.True(f.ComboBox5.Visible)
                 Assert.Equal({"張", "捲"}, f.ComboBox5.Items.Cast(Of String))
                 f.ComboBox5.SelectedIndex = 1
                 Assert.Equal("捲", f.DGDetails.Rows(0).Cells("Unit").Value)
                 ' The same combo is reused for DeliveryType, now offering 產品 and 費用.
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(0).Cells("DeliveryType")
                 Ui.Pump()
                 Assert.Equal({"產品", "費用"}, f.ComboBox5.Items.Cast(Of String))
                 f.ComboBox5.SelectedIndex = 1
                 Assert.Equal("費用", f.DGDetails.Rows(0).Cells("DeliveryType").Value)
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(1).Cells("UnitPrice")
                 f.DGDetails.BeginEdit(True)
                 ' The price goes in through the editing control and is committed by moving to
                 ' Explain.
                 f.DGDetails.EditingControl.Text = "12"
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(1).Cells("Explain")
                 Ui.Pump()
                 ' Row 1 becomes 50 × 12 = 600; then 250 + 600 = 850, 5% is 42.5 shown as 43, and
                 ' 850 + 43 = 893.
                 Assert.Equal({"250", "600"}, Nums(Lines(f, "Amount")))
                 Assert.Equal({"850", "43", "893"}, Totals(f))
                 ' 零稅率 clears the tax at once, with no cell move needed.
                 f.TxtTaxType.Text = "零稅率"
                 Assert.Equal({"850", "0", "850"}, Totals(f))
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(0).Cells("ProductName")
                 ' The first menu item deletes the current row after a confirmation.
                 Click(f.ContextMenuStrip1.Items(0))
                 Assert.Equal({"確定刪除這一行嗎? "}, Ui.Texts)
                 Assert.Equal({"標籤B"}, Lines(f, "ProductName"))
             End Sub)
    End Sub

    <Fact>
    Public Sub Lines_typed_into_the_new_row_line_show_their_amounts_and_are_saved_after_the_others_blank_ones_left_out()
        PutData("SA0001")
        Show(Sub(f)
                 ' Row 2 is the new-row line: 3 × 7 = 21, with the first unit 張.
                 TypeLine(f, 2, "名片", "3", "7")
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(3).Cells("ProductName")  'stepped into and left blank, as Enter does
                 ' Row 4 comes after the blank row 3: 2 × 5 = 10.
                 TypeLine(f, 4, "海報", "2", "5")
                 Assert.Equal({"標籤A", "標籤B", "名片", "", "海報"}, Lines(f, "ProductName"))
                 Assert.Equal({"250", "500", "21", "0", "10"}, Nums(Lines(f, "Amount")))
                 ' 250 + 500 + 21 + 0 + 10 = 781; 5% of 781 is 39.05, shown as 39; the total is
                 ' 820.
                 Assert.Equal({"781", "39", "820"}, Totals(f))
                 f.txtInvoiceAccount.Text = "B1"
                 ' B1's next number is AB00000011, the number the saved rows are read under.
                 f.ButNewInvoiceNo.PerformClick()
                 f.txtInvoiceDate.Text = "20261201"
                 Click(f, "bnSave")
             End Sub)
        ' The blank row is not saved, and 海報 takes ItemNo 4, so item numbers stay consecutive.
        Assert.Equal({"1 標籤A 100 張 250", "2 標籤B 50 捲 500", "3 名片 3 張 21", "4 海報 2 張 10"}, Db("SELECT ItemNo, ProductName, Quantity, Unit, Amount FROM D014_SalesInvoice_Details WHERE InvoiceNo = 'AB00000011' ORDER BY ItemNo"))
        Assert.Equal({"781 39 820"}, Db("SELECT SubTotal, TaxAmount, SumTotal FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000011'"))
    End Sub

    <Fact>
    Public Sub The_last_line_is_deleted_from_the_menu()
        PutData("SA0001")
        Show(Sub(f)
                 ' Row 1 is the bottom line; deleting it must leave row 0 as it was.
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(1).Cells("ProductName")
                 Click(f.ContextMenuStrip1.Items(0))
                 Assert.Equal({"確定刪除這一行嗎? "}, Ui.Texts)
                 Assert.Equal({"標籤A"}, Lines(f, "ProductName"))
             End Sub)
    End Sub

    <Fact>
    Public Sub A_line_deleted_from_the_menu_after_a_right_click_leaves_the_next_line_as_it_was_and_the_totals_follow()
        PutData("SA0001")
        Show(Sub(f)
                 Dim r = f.DGDetails.GetCellDisplayRectangle(f.DGDetails.Columns("Quantity").Index, 0, False)
                 ' A right click 5 pixels inside row 0's Quantity cell is expected to make row 0
                 ' the row the menu deletes.
                 Raise(f.DGDetails, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, r.X + 5, r.Y + 5, 0))
                 Click(f.ContextMenuStrip1.Items(0))
                 Assert.Equal({"標籤B"}, Lines(f, "ProductName"))
                 ' The remaining line keeps 50, 10 and 500, so no values move into it from the
                 ' deleted row.
                 Assert.Equal({"50", "10", "500"}, Nums({"Quantity", "UnitPrice", "Amount"}.SelectMany(Function(c) Lines(f, c))))
                 ' 500 at 5% gives 25, for a total of 525.
                 Assert.Equal({"500", "25", "525"}, Totals(f))
             End Sub)
    End Sub

    <Fact>
    Public Sub The_tax_follows_the_rate_setting_rounded_and_none_for_zero_rated_or_exempt()
        PutData("SA0001")
        ' At rate 7, 750 × 7% = 52.5, shown as 53.
        StandIn.Exec("UPDATE 系統選項設定 SET 值 = '7' WHERE 名稱 = N'發票稅率'")
        Show(Sub(f)
                 ' Taxed, exempt and zero-rated types are tried in both traditional and simplified
                 ' characters; an empty tax type is taxed like 應稅.
                 For Each c In {"應稅|53", "免稅|0", "零税率|0", "|53", "免税|0"}
                     Dim v = c.Split("|"c)
                     f.TxtTaxType.Text = v(0)
                     ' The total is 750 plus the expected tax, e.g. 803 when taxed.
                     Assert.Equal({"750", v(1), CStr(750 + Val(v(1)))}, Totals(f))
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub A_good_invoice_advances_the_book_and_writes_lines_header_and_the_delivery_note()
        PutData("SA0001")
        Show(Sub(f)
                 f.txtInvoiceAccount.Text = "B1"
                 f.ButNewInvoiceNo.PerformClick()
                 f.txtInvoiceDate.Text = "20261201"
                 Click(f, "bnSave")
                 ' A successful save shows 請重新整理銷貨單。 and leaves edit mode.
                 Assert.Equal({"請重新整理銷貨單。"}, Ui.Texts)
                 Assert.False(f.bnSave.Visible)
                 Assert.Equal("AB00000011", f.txtID.Text)
                 Assert.Contains("AB00000011", f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("InvoiceNo").Value)))
             End Sub)
        ' The header stores the typed date, book B1, the note's customer and tax type, the
        ' 750/38/788 totals and the user.
        Assert.Equal({"20261201 B1 甲公司 應稅 750 38 788 tester"}, Db("SELECT InvoiceDate, InvoiceAccount, CustomerName, TaxType, SubTotal, TaxAmount, SumTotal, CreateUser FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000011'"))
        Assert.Equal({"1 標籤A 250", "2 標籤B 500"}, Db("SELECT ItemNo, ProductName, Amount FROM D014_SalesInvoice_Details WHERE InvoiceNo = 'AB00000011' ORDER BY ItemNo"))
        ' The book's NowNo moves to the number just used, and SA0001 records that invoice number.
        Assert.Equal({"AB00000011"}, Db("SELECT NowNo FROM D030_InvoiceBook WHERE InvoiceBookMonth = 'B1'"))
        Assert.Equal({"AB00000011"}, Db("SELECT 發票號碼 FROM 銷貨管理主表 WHERE 單據編號 = 'SA0001'"))
    End Sub

    <Fact>
    Public Sub A_save_refused_at_the_header_when_another_user_changed_it_writes_the_lines_when_saved_again()
        PutData()
        Show(Sub(f)
                 Browse(f)
                 Open(f, "AB00000010")
                 Click(f, "bnEdit")
                 ' AB00000010's single line was 20 × 10; Quantity becomes 30 and is committed by
                 ' moving to Explain.
                 Ui.TypeInto(f.DGDetails, 0, "Quantity", "30")
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(0).Cells("Explain")
                 ' Explain is changed in the table after load, so the stored header differs, the
                 ' save is expected to be refused, and the screen stays editing.
                 StandIn.Exec("UPDATE D014_SalesInvoice_Main SET Explain = N'另一人' WHERE InvoiceNo = 'AB00000010'")
                 Click(f, "bnSave")
                 Assert.True(f.bnSave.Visible)
                 ' Restoring Explain to NULL matches what was loaded, so the second save goes
                 ' through.
                 StandIn.Exec("UPDATE D014_SalesInvoice_Main SET Explain = NULL WHERE InvoiceNo = 'AB00000010'")
                 Ui.Texts.Clear()
                 Click(f, "bnSave")
                 Assert.Equal({"請重新整理銷貨單。"}, Ui.Texts)
             End Sub)
        ' The line is written on the retry: 30 × 10 = 300, tax 15, total 315.
        Assert.Equal({"30 300"}, Db("SELECT Quantity, Amount FROM D014_SalesInvoice_Details WHERE InvoiceNo = 'AB00000010'"))
        Assert.Equal({"300 15 315"}, Db("SELECT SubTotal, TaxAmount, SumTotal FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000010'"))
    End Sub

    <Fact>
    Public Sub The_save_checks_each_stop_the_save_with_their_message()
        PutData()
        Show(Sub(f)
                 ' With all four fields empty, one message holds the four required-field texts run
                 ' together, a line break, then the not-saved text.
                 Dim need = Res("發票簿欄位必須輸入") & Res("發票號碼欄位必須輸入") & Res("稅別欄位必須輸入") & Res("發票日期欄位必須輸入") & vbCrLf & Res("資料尚未儲存")
                 ' Cases are "book|number|tax type|date|message". 2026121 has seven digits and
                 ' 20261341 has month 13, both date errors. A100000011 has a digit as its second
                 ' character, AB0000001X ends in a letter, and AB00000010 already exists.
                 For Each c In {"||||" & need, "B1|AB00000011|應稅|2026121|" & Res("開單日期") & Res("日期格式錯誤"),
                                "B1|AB00000011|應稅|20261341|" & Res("開單日期") & Res("日期格式錯誤"), "B1|A100000011|應稅|20261201|發票字軌必須是英文字",
                                "B1|AB0000001X|應稅|20261201|發票流水號3-10碼必須是數字", "B1|AB00000010|應稅|20261201|" & Res("發票號碼重複")}
                     Dim v = c.Split("|"c)
                     Ui.Texts.Clear()
                     f.txtInvoiceAccount.Text = v(0)
                     f.txtID.Text = v(1)
                     f.TxtTaxType.Text = v(2)
                     f.txtInvoiceDate.Text = v(3)
                     Click(f, "bnSave")
                     Assert.Equal({v(4)}, Ui.Texts)
                     ' Each refused save leaves the screen adding, so the next case runs on the
                     ' same form.
                     Assert.True(f.bnSave.Visible)
                 Next
                 Ui.Answer(DialogResult.Yes)
                 ' After the new invoice is dropped, an unchanged stored invoice is saved through
                 ' edit and passes every check.
                 Click(f, "bnCancel")
                 Open(f, "AB00000010")
                 Click(f, "bnEdit")
                 Ui.Texts.Clear()
                 Click(f, "bnSave")
                 Assert.Equal({"請重新整理銷貨單。"}, Ui.Texts)
             End Sub)
        ' Still three invoices, so no refused case wrote a header.
        Assert.Equal(3, StandIn.Rows("SELECT InvoiceNo FROM D014_SalesInvoice_Main").Rows.Count)
        Assert.Equal({"AB00000010 tester"}, Db("SELECT InvoiceNo, ModifyUser FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000010'"))
    End Sub

    <Fact>
    Public Sub Prints_by_the_kind_of_book_asks_before_printing_again_and_stamps_the_date()
        PutData()
        Show(Sub(f)
                 Browse(f)
                 Open(f, "AB00000009")
                 Dim report = Printed(f)
                 ' AB00000009 is in book B1, an electronic-invoice book, and prints with
                 ' P037_油單式發票 and the CompanyAccount details.
                 Assert.IsType(Of P037_油單式發票)(report)
                 Assert.Equal({"測試印刷", "台北市中山路1號", "02-1234567", "12345678"}, {"txtCompanyName", "txtCompanyAddress", "txtTEL", "txtCompanyNo"}.Select(Function(n) CType(report.ReportDefinition.ReportObjects(n), TextObject).Text))
                 Assert.Equal({114, 766}, {"Section1", "Section5"}.Select(Function(n) report.ReportDefinition.Sections(n).Height))
                 Assert.Equal({"貼紙", "標籤"}, report.DataSource.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ProductName"))))
                 ' Printing stamps today's date on the invoice.
                 Assert.Equal(Format(Now, "yyyyMMdd"), f.TxtPrintDate.Text)
                 Ui.Answer(DialogResult.No)
                 ' A second print asks first; once declined, no report is produced.
                 Assert.Null(Printed(f))
                 Assert.Equal({Res("本張發票已經列印過了是否重新列印")}, Ui.Texts)
                 Open(f, "CD00000001")
                 report = Printed(f)
                 ' CD00000001's book B2 is a 401 book, so P038_401電子發票 is used.
                 Assert.IsType(Of P038_401電子發票)(report)
                 Dim no = CType(report.ReportDefinition.ReportObjects("InvoiceNo1"), FieldObject)
                 Assert.Equal({380, 190}, {no.Left, no.Top})
                 Assert.Equal({"零", "零", "參", "零"}, Enumerable.Range(1, 4).Select(Function(i) CType(report.ReportDefinition.ReportObjects("Sum" & i), TextObject).Text))
                 Assert.Equal("√", CType(report.ReportDefinition.ReportObjects("Text2"), TextObject).Text)
                 Assert.Equal(760, report.ReportDefinition.Sections("Section5").Height)
                 ' Moving AB00000010 to the handwritten book B3 makes its print refused with a
                 ' message.
                 StandIn.Exec("UPDATE D014_SalesInvoice_Main SET InvoiceAccount = 'B3' WHERE InvoiceNo = 'AB00000010'")
                 Open(f, "AB00000010")
                 Ui.Texts.Clear()
                 Assert.Null(Printed(f))
                 Assert.Equal({Res("手開發票不需要列印")}, Ui.Texts)
             End Sub)
        ' Only the two printed invoices carry today's PrintDate; AB00000010 stays empty.
        Assert.Equal({"AB00000009 " & Format(Now, "yyyyMMdd"), "AB00000010 ", "CD00000001 " & Format(Now, "yyyyMMdd")}, Db("SELECT InvoiceNo, PrintDate FROM D014_SalesInvoice_Main ORDER BY InvoiceNo"))
    End Sub

    <Fact>
    Public Sub Voiding_asks_twice_zeroes_the_invoice_and_refuses_a_void_invoice()
        PutData()
        Show(Sub(f)
                 Browse(f)
                 Open(f, "AB00000009")
                 ' Voiding asks twice; here the second question is refused and the invoice stays
                 ' valid.
                 Ui.Answer(DialogResult.Yes, DialogResult.No)
                 Click(f, "ToolStripButton1")
                 Assert.Equal(2, Ui.Texts.Count)
                 Assert.Equal("", f.TxtIinvalid.Text)
                 Ui.Texts.Clear()
                 Click(f, "ToolStripButton1")
                 Assert.Equal(2, Ui.Texts.Count)
                 ' The second attempt voids it: marked Y, with every total zero.
                 Assert.Equal("Y", f.TxtIinvalid.Text)
                 Assert.Equal({"0", "0", "0"}, Totals(f))
                 Ui.Texts.Clear()
                 Click(f, "ToolStripButton1")
                 ' An invoice that is already void is refused with a message.
                 Assert.Equal({Res("本張發票本來就已經作廢不需要重新作廢")}, Ui.Texts)
                 Ui.Texts.Clear()
                 Click(f, "bnEdit")
                 ' A void invoice can still be edited and saved.
                 Click(f, "bnSave")
                 Assert.Equal({"請重新整理銷貨單。"}, Ui.Texts)
             End Sub)
        ' The header is stored void with zero totals and 作廢 in Explain, and each line's price and
        ' amount are zero.
        Assert.Equal({"Y 0 0 作廢 tester"}, Db("SELECT Iinvalid, SumTotal, TaxAmount, Explain, ModifyUser FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000009'"))
        Assert.Equal({"0 0", "0 0"}, Db("SELECT UnitPrice, Amount FROM D014_SalesInvoice_Details WHERE InvoiceNo = 'AB00000009'"))
    End Sub

    <Fact>
    Public Sub Edit_cancel_delete_move_open_list_and_exit()
        PutData()
        Show(Sub(f)
                 Browse(f)
                 Click(f, "bnMoveFirst")
                 Assert.Equal("AB00000009", f.txtID.Text)
                 Click(f, "bnMovePrevious")
                 ' Moving previous from the first invoice stays put and shows a message.
                 Assert.Equal({"已經是最前面一筆了。"}, Ui.Texts)
                 Click(f, "bnMoveNext")
                 Assert.Equal({"吊牌"}, Lines(f, "ProductName"))
                 Click(f, "bnMoveLast")
                 Assert.Equal("CD00000001", f.txtID.Text)
                 Open(f, "AB00000010")
                 Click(f, "bnEdit")
                 f.txtExplain.Text = "改過"
                 ' Refusing the cancel keeps editing; accepting it restores the stored Explain,
                 ' which is empty.
                 Ui.Answer(DialogResult.No)
                 Click(f, "bnCancel")
                 Assert.True(f.bnSave.Visible)
                 Ui.Answer(DialogResult.Yes)
                 Click(f, "bnCancel")
                 Assert.False(f.bnSave.Visible)
                 Assert.Equal("", f.txtExplain.Text)
                 Ui.Texts.Clear()
                 Ui.Answer(DialogResult.Yes)
                 ' Deleting AB00000010 moves to the next invoice, CD00000001, and drops it from
                 ' the list.
                 Click(f, "bnDelete")
                 Assert.Equal({"確定要刪除嗎?"}, Ui.Texts)
                 Assert.Equal("CD00000001", f.txtID.Text)
                 Assert.Equal({"AB00000009", "CD00000001"}, f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("InvoiceNo").Value)))
                 ' The list panel starts collapsed on this screen, so the first click opens it.
                 Click(f, "bnList")
                 Assert.False(f.SplitContainer1.Panel1Collapsed)
                 Click(f, "bnList")
                 Assert.True(f.SplitContainer1.Panel1Collapsed)
                 ' No answer is given, and the exit still closes the screen.
                 Click(f, "bnExit")
                 Assert.False(f.Visible)
             End Sub)
        ' Both the lines and the header of AB00000010 are gone from the tables.
        Assert.Empty(StandIn.Rows("SELECT Tsn FROM D014_SalesInvoice_Details WHERE InvoiceNo = 'AB00000010'").Rows)
        Assert.Empty(StandIn.Rows("SELECT Tsn FROM D014_SalesInvoice_Main WHERE InvoiceNo = 'AB00000010'").Rows)
    End Sub

    <Fact>
    Public Sub The_offset_dialog_shows_the_stored_offsets_ok_stores_and_cancel_does_not_and_the_print_set_screen_opens()
        PutData()
        Show(Sub(f)
                 Dim shown As String() = Nothing
                 WhenShown(Of F081_油單式發票列印設定)(Sub() f.電子發票列印設定ToolStripMenuItem.PerformClick(),
                                                      Sub(d)
                                                          ' The dialog shows the stored Top 3 and Bottom 2;
                                                          ' Left has no setting and shows 0.
                                                          shown = {d.TxtTop.Text, d.TxtLeft.Text, d.txtBom.Text}
                                                          d.TxtTop.Text = "7"
                                                          ' "4mm" checks that only the number is stored.
                                                          d.txtBom.Text = "4mm"
                                                          d.OK_Button.PerformClick()
                                                      End Sub)
                 Assert.Equal({"3", "0", "2"}, shown)
                 WhenShown(Of F081_油單式發票列印設定)(Sub() f.電子發票列印設定ToolStripMenuItem.PerformClick(),
                                                      Sub(d)
                                                          shown = {d.TxtTop.Text, d.TxtLeft.Text, d.txtBom.Text}
                                                          d.TxtTop.Text = "9"
                                                          ' Cancel must not store the 9.
                                                          d.Cancel_Button.PerformClick()
                                                      End Sub)
                 ' The second opening shows what OK stored: 7, 0 and 4.
                 Assert.Equal({"7", "0", "4"}, shown)
                 Assert.NotNull(WhenShown(Of F127_電子發票列印設定)(Sub() f.發票列印設定ToolStripMenuItem.PerformClick(), Sub(d) d.Close()))
             End Sub)
        ' OK also wrote InvoicePrtLeft, absent before, as 0.
        Assert.Equal({"InvoicePrtBom 4", "InvoicePrtLeft 0", "InvoicePrtTop 7"}, Db("SELECT 名稱, 值 FROM 系統選項設定 WHERE 名稱 LIKE 'InvoicePrt%' ORDER BY 名稱"))
    End Sub
End Class
