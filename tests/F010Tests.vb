Imports System.Reflection
Imports GarnoNor

''' <summary>
''' The stock-take adjustment screen (code 010) on A000_FormBase: what it does, then the
''' base's rules it rests on.
''' </summary>
Public Class F010Tests
    ''' <summary>
    ''' The sheets' CreateDate is the first day of this month: this yyyyMM text followed by 01.
    ''' </summary>
    Private ReadOnly Month As String = Format(Now, "yyyyMM")

    ''' <summary>The right to add; two products; sheets PJ01 (B) and PJ02 (A) of this month, PJ00 (C) of 2020; PJ02 has a line.</summary>
    Private Sub Data()
        StandIn.Login()
        ' UserRights is emptied as well, so the single right inserted next is the only one the
        ' screen finds.
        StandIn.Exec("DELETE FROM D005_ProductManager; DELETE FROM D025_ProductInventoryingAdjustment_Main; DELETE FROM D025_ProductlInventoryingAdjustment_Details; DELETE FROM UserRights")
        ' Only the add right on 產品盤點 is given to tester.
        StandIn.Exec("INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES ('tester', N'產品盤點', 'iAddNew')")
        ' Stocks of 10 for A001 and 20.5 for B002 are the original reserves that the counts of 7
        ' and 22 are set against.
        StandIn.Exec("INSERT INTO D005_ProductManager (ProductNo, ProductName, Specifications, StockSurplusQuantity) VALUES ('A001', N'螺絲', 'M3', 10), ('B002', N'墊片', '5mm', 20.5)")
        StandIn.Exec("INSERT INTO D025_ProductInventoryingAdjustment_Main (ProductAdjuctmentNo, Explain, PurchaseCondition, CreateUser, CreateDate) VALUES " &
                     "('PJ00', 'C', NULL, 'tester', 20200101), ('PJ01', 'B', N'待核准', 'tester', " & Month & "01), ('PJ02', 'A', NULL, 'tester', " & Month & "01)")
        StandIn.Exec("INSERT INTO D025_ProductlInventoryingAdjustment_Details (ProductAdjuctmentNo, ItemNo, ProductNo, ProductName, OriginalReserve, AfterAdjustmentReserve, Difference) VALUES ('PJ02', 1, 'A001', N'螺絲', 8, 10, 2)")
    End Sub

    ''' <summary>
    ''' Shows the screen as F000 does for code 010 and runs the step in it; a screen left in an edit
    ''' is closed with Yes to the unsaved-data question.
    ''' </summary>
    Private Sub Screen(drive As Action(Of F010_產品盤點調整))
        Ui.ShowModal(New F010_產品盤點調整, Sub(f)
                                                 Try
                                                     drive(CType(f, F010_產品盤點調整))
                                                 Finally
                                                     ' The Yes is queued in Finally, so an answer is
                                                     ' ready for the unsaved-data question at close even
                                                     ' when the step fails midway.
                                                     Ui.Answer(DialogResult.Yes)
                                                 End Try
                                             End Sub)
    End Sub

    Private Function Listed(f As F010_產品盤點調整) As String()
        Return f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("ProductAdjuctmentNo").Value)).ToArray()
    End Function

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Unlike the F002 tests' helper, no Ui.Pump follows the call.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Private Shared Sub DoubleClick(grid As DataGridView, row As Integer)
        ' The current cell marks which row the double-click handler acts on.
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Raise(grid, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Add, then double-click both products and count them: 7 and 22.</summary>
    Private Sub AddTwoLines(f As F010_產品盤點調整, Optional second As Object = 22)
        f.BindingNavigator1.Items("bnAddNew").PerformClick()
        DoubleClick(f.dgDeliveryList, 0)
        DoubleClick(f.dgDeliveryList, 1)
        f.DGDetails.Rows(0).Cells("AfterAdjustmentReserve").Value = 7
        ' DBNull can be passed to leave the second count empty, which the failing-save test uses.
        f.DGDetails.Rows(1).Cells("AfterAdjustmentReserve").Value = second
    End Sub

    Private Function Stock() As String
        ' The format "0.##" drops trailing zeros, so 10.00 becomes "10" and 20.50 becomes "20.5";
        ' rows are ordered by ProductNo, A001 first.
        Return String.Join(",", StandIn.Rows("SELECT StockSurplusQuantity FROM D005_ProductManager ORDER BY ProductNo").Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0)).ToString("0.##")))
    End Function

    <Fact>
    Public Sub Open_lists_the_sheets_of_the_month_and_shows_the_last_with_its_lines()
        Data()
        Screen(Sub(f)
                   ' Only this month's two sheets are listed, and the last of them, PJ02, is
                   ' shown.
                   Assert.Equal({"PJ01", "PJ02"}, Listed(f))
                   Assert.Equal("PJ02", f.txtID.Text)
                   Assert.Equal("PJ02", f.bnPosition.Text)
                   Assert.Equal(1, f.DGDetails.Rows.Count)
                   ' PJ02's single line is loaded along with it.
                   Assert.Equal("A001", f.DGDetails.Rows(0).Cells("ProductNo").Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Each_sheet_shows_its_explanation_and_a_new_sheet_starts_empty()
        Data()
        Screen(Sub(f)
                   Assert.Equal("A", f.txtBOX5.Text)
                   f.bnMovePrevious.PerformClick()
                   ' Moving back to PJ01 shows its explanation B; a new sheet clears the box.
                   Assert.Equal("B", f.txtBOX5.Text)
                   f.BindingNavigator1.Items("bnAddNew").PerformClick()
                   Assert.Equal("", f.txtBOX5.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub The_list_follows_the_dates_the_sort_the_filter_and_the_query_button()
        Data()
        Screen(Sub(f)
                   f.bnList.PerformClick()
                   ' Index 1 of ComboBox1 reverses the order.
                   f.ComboBox1.SelectedIndex = 1
                   Assert.Equal({"PJ02", "PJ01"}, Listed(f))
                   f.DateTimePicker1.Value = New Date(2019, 1, 1)
                   ' Moving the start date back to 2019 brings in PJ00, dated 2020.
                   Assert.Equal({"PJ02", "PJ01", "PJ00"}, Listed(f))
                   f.ComboBox4.SelectedIndex = 0
                   ' The ComboBox4 entry at index 0 leaves only PJ01, the one sheet whose
                   ' PurchaseCondition is set.
                   Assert.Equal({"PJ01"}, Listed(f))
                   f.ComboBox4.SelectedIndex = -1
                   f.ComboBox4.Text = ""
                   f.DateTimePicker2.Value = New Date(2020, 12, 31)
                   f.Button1.PerformClick()
                   ' With the filter cleared and the end date set to 2020-12-31, the query button
                   ' lists only PJ00.
                   Assert.Equal({"PJ00"}, Listed(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub A_listed_sheet_opens_on_double_click_and_the_toolbar_moves_between_sheets()
        Data()
        Screen(Sub(f)
                   f.bnList.PerformClick()
                   DoubleClick(f.dgListGrid, 0)
                   Assert.Equal("PJ01", f.txtID.Text)
                   ' PJ01 has no lines.
                   Assert.Equal(0, f.DGDetails.Rows.Count)
                   f.bnMoveFirst.PerformClick()
                   ' Moving first reaches PJ00 even though the list shows only this month, so
                   ' navigation runs over all sheets, here PJ00, PJ01, PJ02.
                   Assert.Equal("PJ00", f.txtID.Text)
                   f.bnMoveNext.PerformClick()
                   Assert.Equal("PJ01", f.txtID.Text)
                   f.bnMoveLast.PerformClick()
                   Assert.Equal("PJ02", f.txtID.Text)
                   f.bnMovePrevious.PerformClick()
                   Assert.Equal("PJ01", f.txtID.Text)
                   f.bnPosition.Text = "PJ00"
                   Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal("PJ00", f.txtID.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Add_two_counted_products_and_save_one_new_sheet_and_the_stock()
        Data()
        Screen(Sub(f)
                   AddTwoLines(f)
                   ' Adding switches to the third tab, index 2.
                   Assert.Equal(2, f.TabControl1.SelectedIndex)
                   Assert.Equal(10D, f.DGDetails.Rows(0).Cells("OriginalReserve").Value)
                   ' Difference is the count minus the original reserve: 7 − 10 = −3 and 22 − 20.5
                   ' = 1.5.
                   Assert.Equal(-3D, CDec(f.DGDetails.Rows(0).Cells("Difference").Value))
                   Assert.Equal(1.5D, CDec(f.DGDetails.Rows(1).Cells("Difference").Value))
                   f.txtBOX5.Text = "月底盤點"
                   f.bnSave.PerformClick()
                   ' MyTableStatus goes back to "0" after the save; during an add the tests below
                   ' see "1".
                   Assert.Equal("0", f.MyTableStatus)
                   Assert.StartsWith("PJ", f.txtID.Text)
                   Assert.Equal(2, f.DGDetails.Rows.Count)
                   Assert.Contains(f.txtID.Text, Listed(f))
                   ' The new sheet, dated today, joins PJ01 and PJ02 in the month list.
                   Assert.Equal(3, Listed(f).Length)
               End Sub)
        Dim head = StandIn.Rows("SELECT ProductAdjuctmentNo, Explain, CreateUser FROM D025_ProductInventoryingAdjustment_Main WHERE ProductAdjuctmentNo NOT IN ('PJ00','PJ01','PJ02')")
        Assert.Equal(1, head.Rows.Count)
        Assert.Equal("月底盤點", head.Rows(0)("Explain"))
        Dim lines = StandIn.Rows("SELECT ItemNo, ProductNo, Difference FROM D025_ProductlInventoryingAdjustment_Details WHERE ProductAdjuctmentNo = '" & CStr(head.Rows(0)(0)) & "' ORDER BY ItemNo")
        Assert.Equal({"1 A001 -3", "2 B002 1.5"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1) & " " & CDec(r(2)).ToString("0.##")).ToArray())
        ' Stock now equals the counts: 10 − 3 = 7 and 20.5 + 1.5 = 22.
        Assert.Equal("7,22", Stock())
    End Sub

    <Fact>
    Public Sub Choosing_the_name_order_reloads_the_product_list_in_it()
        Data()
        Screen(Sub(f)
                   f.BindingNavigator1.Items("bnAddNew").PerformClick()
                   ' Index 1 of ComboBox3 puts B002 ahead of A001.
                   f.ComboBox3.SelectedIndex = 1
                   Assert.Equal({"B002", "A001"}, f.dgDeliveryList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("ProductNo").Value)).ToArray())
               End Sub)
    End Sub

    ''' <summary>Cancel is clicked with a line's cell still being typed in.</summary>
    <Fact>
    Public Sub Cancelling_an_add_asks_when_lines_were_entered_and_leaves_everything_as_it_was()
        Data()
        Screen(Sub(f)
                   AddTwoLines(f)
                   ' The count is still being typed when Cancel is clicked.
                   Ui.TypeInto(f.DGDetails, 0, "AfterAdjustmentReserve", "77")
                   Ui.Answer(DialogResult.Yes)
                   f.bnCancel.PerformClick()
                   ' Lines were entered, so cancelling asks first, and Yes discards them.
                   Assert.Contains("資料已經變更，是否確定放棄 ?", Ui.Texts)
                   Assert.Equal("0", f.MyTableStatus)
                   Assert.Equal("PJ02", f.txtID.Text)
                   Assert.Equal(1, f.DGDetails.Rows.Count)
                   ' Cancelling returns to the first tab and to PJ02, the sheet shown before the
                   ' add.
                   Assert.Equal(0, f.TabControl1.SelectedIndex)
                   f.bnMovePrevious.PerformClick()
                   f.bnMoveNext.PerformClick()
                   ' Moving away and back reloads PJ02's line from the database.
                   Assert.Equal("A001", f.DGDetails.Rows(0).Cells("ProductNo").Value)
               End Sub)
        Assert.Equal(3, StandIn.Rows("SELECT * FROM D025_ProductInventoryingAdjustment_Main").Rows.Count)
        ' No sheet was written and stock is unchanged.
        Assert.Equal("10,20.5", Stock())
    End Sub

    <Fact>
    Public Sub Edit_delete_and_print_are_refused_and_exit_asks_and_closes()
        Data()
        Dim closed As Boolean
        Screen(Sub(f)
                   ' Three OK answers are queued, one for each refusal message.
                   Ui.Answer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
                   f.bnEdit.PerformClick()
                   f.bnDelete.PerformClick()
                   f.bnPrint.PerformClick()
                   Ui.Pump()
                   Assert.Equal({"調整單不可修改，請開新的調整單。", "產品盤點調整單，不可刪除，請開新的調整單調整數量。", "單筆盤點調整單無需列印，請列印調整報表。"}, Ui.Texts.ToArray())
                   ' None of the refusals leaves browsing.
                   Assert.Equal("0", f.MyTableStatus)
                   Ui.Answer(DialogResult.Yes)
                   f.bnExit.PerformClick()
                   closed = Not f.Visible
               End Sub)
        Assert.True(closed)
        ' Exit asks this question, and Yes closes the form.
        Assert.Equal("離開嗎", Ui.Texts.Last())
    End Sub

    <Fact>
    Public Sub Closing_with_unsaved_changes_asks_first_and_No_keeps_the_screen()
        Data()
        Screen(Sub(f)
                   f.BindingNavigator1.Items("bnAddNew").PerformClick()
                   ' No keeps the screen open; the queued Yes is left for the close at the end.
                   Ui.Answer(DialogResult.No, DialogResult.Yes)
                   f.Close()
                   Assert.True(f.Visible)
                   Assert.Equal("資料尚未儲存仍要離開本作業嗎", Ui.Texts.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub The_list_pane_shows_and_hides()
        Data()
        Screen(Sub(f)
                   ' This screen opens with the list pane collapsed; bnList shows the list tab and
                   ' pane, and a second click hides them again.
                   Assert.True(f.SplitContainer1.Panel1Collapsed)
                   f.bnList.PerformClick()
                   Assert.True(f.TabControl1.Visible)
                   Assert.False(f.SplitContainer1.Panel1Collapsed)
                   f.bnList.PerformClick()
                   Assert.True(f.SplitContainer1.Panel1Collapsed)
               End Sub)
    End Sub

    <Fact>
    Public Sub Save_rolls_back_the_stock_and_the_sheet_when_a_line_fails()
        Data()
        Screen(Sub(f)
                   ' The empty count for B002 makes the second line fail to save.
                   AddTwoLines(f, DBNull.Value)
                   Ui.Answer(DialogResult.OK, DialogResult.Yes)
                   f.bnSave.PerformClick()
                   ' After the failed save the screen stays in the add ("1") with Save still
                   ' enabled, having shown one message.
                   Assert.Equal("1", f.MyTableStatus)
                   Assert.True(f.bnSave.Enabled)
                   Assert.Equal(1, Ui.Texts.Count)
               End Sub)
        Assert.Equal(3, StandIn.Rows("SELECT * FROM D025_ProductInventoryingAdjustment_Main").Rows.Count)
        ' Only PJ02's line remains, and stock was rolled back along with the sheet.
        Assert.Equal(1, StandIn.Rows("SELECT * FROM D025_ProductlInventoryingAdjustment_Details").Rows.Count)
        Assert.Equal("10,20.5", Stock())
    End Sub

    ''' <summary>The header is refused after the lines were written (a unique index the test puts on Explain, which PJ02 holds as "A"); Save is clicked again with another explanation.</summary>
    <Fact>
    Public Sub A_save_retried_after_the_header_was_refused_writes_the_lines_and_the_stock()
        Data()
        ' With this index, the explanation "A" collides with PJ02's; the index is dropped in
        ' Finally so later tests do not meet it.
        StandIn.Exec("CREATE UNIQUE INDEX Test_Explain ON D025_ProductInventoryingAdjustment_Main (Explain)")
        Try
            Screen(Sub(f)
                       AddTwoLines(f)
                       f.txtBOX5.Text = "A"
                       f.bnSave.PerformClick()
                       Assert.Equal("1", f.MyTableStatus)
                       ' After the header is refused, stock is still unchanged, so the stock
                       ' update made for the lines was undone too.
                       Assert.Equal("10,20.5", Stock())
                       f.txtBOX5.Text = "月底盤點"
                       f.bnSave.PerformClick()
                       Assert.Equal("0", f.MyTableStatus)
                       ' The second save succeeds and adds no further message.
                       Assert.Equal(1, Ui.Texts.Count)
                   End Sub)
        Finally
            StandIn.Exec("DROP INDEX Test_Explain")
        End Try
        ' There are two lines besides PJ02's, so the retry wrote each line once.
        Assert.Equal(2, StandIn.Rows("SELECT * FROM D025_ProductlInventoryingAdjustment_Details WHERE ProductAdjuctmentNo NOT IN ('PJ02')").Rows.Count)
        Assert.Equal("7,22", Stock())
    End Sub

    <Fact>
    Public Sub Cancel_answered_No_keeps_the_edit_and_the_lines_are_read_only_while_browsing()
        Data()
        Screen(Sub(f)
                   ' Lines are read-only while browsing and editable during the add.
                   Assert.True(f.DGDetails.ReadOnly)
                   AddTwoLines(f)
                   Assert.False(f.DGDetails.ReadOnly)
                   Ui.Answer(DialogResult.No, DialogResult.Yes)
                   f.bnCancel.PerformClick()
                   ' Answering No to the cancel question keeps the add, with both lines still in
                   ' the Details table.
                   Assert.Equal("1", f.MyTableStatus)
                   Assert.Equal(2, f.Ds.Tables("Details").Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Navigation_stops_at_the_first_and_the_last_sheet()
        Data()
        Screen(Sub(f)
                   f.bnMoveNext.PerformClick()
                   ' MoveNext on the last sheet stays on PJ02.
                   Assert.Equal("PJ02", f.txtID.Text)
                   f.bnMoveFirst.PerformClick()
                   f.bnMovePrevious.PerformClick()
                   ' MovePrevious on the first sheet stays on PJ00.
                   Assert.Equal("PJ00", f.txtID.Text)
                   f.bnPosition.Text = "PJ99"
                   Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal("PJ00", f.txtID.Text)
                   ' An unknown number, PJ99, leaves PJ00 shown and puts its number back in the
                   ' position box.
                   Assert.Equal("PJ00", f.bnPosition.Text)
                   ' Unlike F002, reaching either end here gives no message.
                   Assert.Empty(Ui.Texts)
               End Sub)
    End Sub
End Class
