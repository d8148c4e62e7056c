Imports System.Reflection
Imports System.Drawing
Imports GarnoNor
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The bonus screen (code 012): what it does through the form as F000 shows it, then the
''' bonus lookup and the save check.
''' </summary>
Public Class F011ATests
    ''' <summary>
    ''' Reads a control by name through reflection, whatever its access level; a misspelt name makes
    ''' GetProperty return Nothing and the call then throws.
    ''' </summary>
    Private Shared Function C(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>
    ''' The detail grid of the screen; every line check below reads its rows.
    ''' </summary>
    Private Shared Function Grid(f As Form) As DataGridView
        Return C(f, "DGDetails")
    End Function

    ''' <summary>Employees, their rules, two documents (PS00000002 the last) and the delete right.</summary>
    Private Shared Sub Seed()
        ' Every table the screen touches is cleared and refilled in one batch, so each test starts
        ' from the same two documents. The rules give 王小明 two ranges: 0–100000 at 5%, with 60% of
        ' that as 業績獎金, and 100001–500000 at a fixed 8000 split 50%. 李大華 has 1–50000 at 10%, all
        ' of it 業績獎金. 陳美玲 has 1–900000 at 2%, split 50%.
        StandIn.Exec("DELETE FROM EL17A; DELETE FROM 獎金規則主表; DELETE FROM 獎金規則明細; DELETE FROM 獎金管理主表; DELETE FROM 獎金管理明細; DELETE FROM UserRights;" &
            "INSERT INTO EL17A (EL17A0, EL17A2, 部門) VALUES (N'E1', N'王小明', N'業務部'), (N'E2', N'李大華', N'業務部'), (N'E3', N'陳美玲', N'業務部');" &
            "INSERT INTO 獎金規則主表 (單據編號, 員工姓名) VALUES (N'R1', N'王小明'), (N'R2', N'李大華'), (N'R3', N'陳美玲');" &
            "INSERT INTO 獎金規則明細 (單據編號, 項次, 金額起, 金額迄, 提撥方式, 總金額或比率, 提撥比率) VALUES " &
            "(N'R1', 1, 0, 100000, N'比例提撥', 5, 60), (N'R1', 2, 100001, 500000, N'固定金額', 8000, 50), (N'R2', 1, 1, 50000, N'比率提撥', 10, 100), (N'R3', 1, 1, 900000, N'比例提撥', 2, 50);" &
            "INSERT INTO 獎金管理主表 (單據編號, 月份, 備註, 建檔者, 建檔日期) VALUES (N'PS00000001', N'202404', N'四月', N'tester', 20240501), (N'PS00000002', N'202405', N'五月', N'tester', 20240601);" &
            "INSERT INTO 獎金管理明細 (單據編號, 項次, 員工姓名, 業績, 計價方式, 比率, 提撥金額, 業績獎金, 團體獎金) VALUES " &
            "(N'PS00000001', 1, N'王小明', 50000, N'比例提撥', 5, 2500, 1500, 1000), (N'PS00000002', 1, N'王小明', 200000, N'固定金額', 8000, 8000, 4000, 4000), (N'PS00000002', 2, N'李大華', 30000, N'比率提撥', 10, 3000, 3000, 0);" &
            "INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES (N'tester', N'出貨', N'iDelete')")
        StandIn.Login()
    End Sub

    Private Shared Sub Show(drive As Action(Of F011A_獎金管理))
        ' A new F011A_獎金管理 is made on every call, so no screen state carries over between tests;
        ' the cast hands drive the typed form.
        Ui.ShowModal(New F011A_獎金管理, Sub(f) drive(CType(f, F011A_獎金管理)))
    End Sub

    ''' <summary>
    ''' Enters a line as the user does: the employee cell clicked and the employee picked in the combo
    ''' laid over it, the sales typed, then the cell left.
    ''' </summary>
    Private Shared Sub EnterLine(f As F011A_獎金管理, row As Integer, name As String, sales As Object)
        Dim g = Grid(f)
        ' Passing Nothing for name keeps the employee already on the row, so only the sales of an
        ' existing line change, as the rule test does on row 0.
        If name IsNot Nothing Then
            g.CurrentCell = g.Rows(row).Cells("員工姓名")
            Ui.Pump()
            ' The combo must be over the employee cell before a name is picked; if the cell did
            ' not become current, the test fails here rather than later at a wrong total.
            Assert.True(f.ComboBox5.Visible)
            f.ComboBox5.SelectedItem = name
        End If
        ' Sales arrive as Object and are turned into text, so 40000 from a test is typed as
        ' "40000".
        Ui.TypeInto(g, row, "業績", CStr(sales))
        ' Moving to 備註 ends the edit of 業績; the tests expect 計價方式, 比率 and the amounts to be filled
        ' only after this move.
        g.CurrentCell = g.Rows(row).Cells("備註")
        Ui.Pump()
    End Sub

    Private Shared Function Line(f As F011A_獎金管理, row As Integer) As String
        Dim r = Grid(f).Rows(row)
        ' Seven cells are joined by spaces in a fixed order, with DBNull shown as "". Values
        ' loaded from the table keep their stored scale (50000.00, 5.0000), while freshly typed
        ' sales stay as typed (40000), so the expected strings differ between loaded and new
        ' lines.
        Return String.Join(" ", {"員工姓名", "業績", "計價方式", "比率", "提撥金額", "業績獎金", "團體獎金"}.Select(Function(n) CStr(If(IsDBNull(r.Cells(n).Value), "", r.Cells(n).Value))))
    End Function

    <Fact>
    Public Sub Open_shows_the_list_and_the_last_document_and_moves_between_documents()
        Seed()
        Show(Sub(f)
                 ' Both seeded headers are listed, and the screen opens on the last one,
                 ' PS00000002, with its two lines.
                 Assert.Equal(2, f.dgListGrid.Rows.Count)
                 Assert.Equal("PS00000002", f.txtID.Text)
                 Assert.Equal("202405", f.txtPayMonth.Text)
                 Assert.Equal(2, Grid(f).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                 ' The labels sum PS00000002's lines: 業績 200000 + 30000 = 230000, 提撥金額 8000 + 3000
                 ' = 11000, 業績獎金 4000 + 3000 = 7000.
                 Assert.Equal({"230000", "11000", "7000"}, {f.LabSumTotal.Text, f.LabReturnSum.Text, f.LabStockNo.Text})
                 f.bnMoveFirst.PerformClick()
                 Assert.Equal("PS00000001", f.txtID.Text)
                 Assert.Equal("王小明 50000.00 比例提撥 5.0000 2500 1500 1000", Line(f, 0))
                 ' Moving previous from the first document and next from the last both leave the
                 ' position unchanged; the two messages are checked after the form closes.
                 Ui.Answer(DialogResult.OK)
                 f.bnMovePrevious.PerformClick()
                 Assert.Equal("PS00000001", f.txtID.Text)
                 f.bnMoveNext.PerformClick()
                 Assert.Equal("PS00000002", f.txtID.Text)
                 Ui.Answer(DialogResult.OK)
                 f.bnMoveNext.PerformClick()
                 f.bnMoveFirst.PerformClick()
                 f.bnMoveLast.PerformClick()
                 Assert.Equal("PS00000002", f.txtID.Text)
                 f.bnPosition.Text = "PS00000001"
                 ' The handler is called directly with Enter (character 13), so the number typed
                 ' into bnPosition is looked up; 四月 confirms PS00000001's header was loaded.
                 f.GetType().GetMethod("bnPosition_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.bnPosition, New KeyPressEventArgs(ChrW(13))})
                 Assert.Equal("四月", f.txtExplain.Text)
                 ' bnList toggles the list panel: the first click collapses it, the second brings
                 ' it back.
                 f.bnList.PerformClick()
                 Assert.True(f.SplitContainer1.Panel1Collapsed)
                 f.bnList.PerformClick()
                 Assert.False(f.SplitContainer1.Panel1Collapsed)
             End Sub)
        Assert.Equal({"已經是最前面一筆了。", "已經是最後一筆了。"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub Adding_a_document_works_out_each_line_from_the_rules_and_saves_header_and_lines_under_a_new_number()
        Seed()
        ' Read from the clock, because the double-click below is expected to fill in the current
        ' month as yyyyMM.
        Dim Month = Format(Now, "yyyyMM")
        Show(Sub(f)
                 CType(C(f, "bnAddNew"), ToolStripItem).PerformClick()
                 ' A new document has no number until it is saved.
                 Assert.Equal("", f.txtID.Text)
                 ' OnDoubleClick is protected, so it is raised through reflection on Control.
                 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtPayMonth, {EventArgs.Empty})
                 Assert.Equal(Month, f.txtPayMonth.Text)
                 f.txtExplain.Text = "新單"
                 EnterLine(f, 0, "王小明", 40000)
                 ' 40000 falls in 王小明's first range: 5% gives 2000, 60% of that gives 業績獎金 1200,
                 ' and the remaining 800 is 團體獎金.
                 Assert.Equal("王小明 40000 比例提撥 5.0000 2000 1200 800", Line(f, 0))
                 EnterLine(f, 1, "李大華", 20000)
                 EnterLine(f, 2, "陳美玲", 300000)
                 ' 李大華's 20000 at 10% gives 2000, all of it sales bonus; 陳美玲's 300000 at 2% gives
                 ' 6000, split 3000/3000. So 40000 + 20000 + 300000 = 360000, 2000 + 2000 + 6000 =
                 ' 10000, and 1200 + 2000 + 3000 = 6200.
                 Assert.Equal({"360000", "10000", "6200"}, {f.LabSumTotal.Text, f.LabReturnSum.Text, f.LabStockNo.Text})
                 f.bnSave.PerformClick()
                 ' The new number follows the highest existing one, PS00000002, keeping the
                 ' eight-digit width.
                 Assert.Equal("PS00000003", f.txtID.Text)
                 ' Moving away and back reloads the saved document, so the next check sees the
                 ' values with their stored scale.
                 f.bnMoveFirst.PerformClick()
                 f.bnMoveLast.PerformClick()
                 Assert.Equal("陳美玲 300000.00 比例提撥 2.0000 6000 3000 3000", Line(f, 2))
             End Sub)
        Dim Head = StandIn.Rows("SELECT * FROM 獎金管理主表 WHERE 單據編號 = 'PS00000003'")
        Assert.Equal({Month, "新單", "tester"}, {Head.Rows(0)("月份"), Head.Rows(0)("備註"), Head.Rows(0)("建檔者")})
        ' 建檔日期 is stored as the integer yyyyMMdd, like the seeded 20240501.
        Assert.Equal(CInt(Format(Now, "yyyyMMdd")), Head.Rows(0)("建檔日期"))
        ' Read in 總序 order, 項次 must run 1, 2, 3, so lines are numbered in the order they were
        ' entered.
        Dim Lines = StandIn.Rows("SELECT 項次, 員工姓名, 業績, 提撥金額, 業績獎金, 團體獎金 FROM 獎金管理明細 WHERE 單據編號 = 'PS00000003' ORDER BY 總序")
        Assert.Equal({"1 王小明 40000.00 2000 1200 800", "2 李大華 20000.00 2000 2000 0", "3 陳美玲 300000.00 6000 3000 3000"}, Lines.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_first_document_is_added_to_an_empty_table()
        Seed()
        ' Both document tables are emptied so the numbering starts with no earlier document.
        StandIn.Exec("DELETE FROM 獎金管理主表; DELETE FROM 獎金管理明細")
        Show(Sub(f)
                 CType(C(f, "bnAddNew"), ToolStripItem).PerformClick()
                 f.txtPayMonth.Text = "202406"
                 EnterLine(f, 0, "李大華", 20000)
                 f.bnSave.PerformClick()
                 ' With no earlier number, the first one is PS00000001.
                 Assert.Equal("PS00000001", f.txtID.Text)
             End Sub)
        ' The only message expected is 無資料。 for the empty tables; saving itself shows nothing.
        Assert.Equal({"無資料。"}, Ui.Texts)
        Assert.Equal({"李大華 20000.00"}, StandIn.Rows("SELECT 員工姓名, 業績 FROM 獎金管理明細 WHERE 單據編號 = 'PS00000001'").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    ''' <summary>
    ''' Runs the save and gives the save-check window's text, Save's state, the first character's colour and whether
    ''' the window and its 取消 take a click, then presses 取消 (a window that cannot take it is closed on the next tick).
    ''' </summary>
    Private Shared Function SaveCheck(f As F011A_獎金管理) As String
        ' Stays Nothing when no save-check window appears.
        Dim seen As String = Nothing
        ' bnSave.PerformClick does not return while the check window is shown modally, so the
        ' window is read from a timer tick that runs during that modal wait; leaving Using
        ' disposes the timer once the save returns.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' ToArray copies the matching forms first, because closing a
                                   ' window changes Application.OpenForms while the loop runs.
                                   For Each w In Application.OpenForms.OfType(Of F101_存檔專家視窗)().Where(Function(x) x.Visible AndAlso x.Modal).ToArray()
                                       ' seen is set by the time Cancel is pressed, so any later
                                       ' window on the same timer is only closed and the result
                                       ' always describes the first one.
                                       If seen IsNot Nothing Then w.DialogResult = DialogResult.Cancel : Continue For
                                       ' Selecting the first character makes SelectionColor report
                                       ' that character's colour.
                                       w.RichTextBox1.Select(0, 1)
                                       seen = w.RichTextBox1.Text & "|" & w.OK_Button.Enabled & "|" & (w.RichTextBox1.SelectionColor.ToArgb = Color.Red.ToArgb) & "|" & (w.Enabled AndAlso w.Cancel_Button.Enabled)
                                       w.Cancel_Button.PerformClick()
                                   Next
                               End Sub
            t.Start()
            f.bnSave.PerformClick()
        End Using
        Return seen
    End Function

    <Fact>
    Public Sub Saving_with_the_month_empty_or_malformed_or_no_lines_lists_the_problems_in_red_and_writes_nothing()
        Seed()
        Show(Sub(f)
                 CType(C(f, "bnAddNew"), ToolStripItem).PerformClick()
                 ' The expected text is compared exactly, including the "1." form of the first
                 ' item and the "2" and "3" forms of the others.
                 Assert.Equal({"專家視窗發現以下重要問題。", "", "1.結帳月份必須輸入。", "2結帳月份錯誤請輸入格式yyyyMM", "3明細資料未輸入", "請排除上述紅色字體問題後，再試一次。|False|True|True"},
                              SaveCheck(f).Split({vbCrLf, vbLf}, StringSplitOptions.None))
                 ' 202413 has month 13, so it is well-formed but rejected; once a line exists,
                 ' only that problem remains, renumbered 1.
                 f.txtPayMonth.Text = "202413"
                 EnterLine(f, 0, "王小明", 1000)
                 Assert.Equal({"專家視窗發現以下重要問題。", "", "1結帳月份錯誤請輸入格式yyyyMM", "請排除上述紅色字體問題後，再試一次。|False|True|True"},
                              SaveCheck(f).Split({vbCrLf, vbLf}, StringSplitOptions.None))
                 ' 199612 is a real calendar month, yet it is also expected to fail the month
                 ' check.
                 f.txtPayMonth.Text = "199612"
                 Assert.Contains("1結帳月份錯誤", SaveCheck(f))
                 ' bnSave stays visible, so the screen is still adding after every refused save.
                 Assert.True(f.bnSave.Visible)
             End Sub)
        ' The counts equal the seed (two headers, three lines), so no refused save wrote anything.
        Assert.Equal(2, StandIn.Rows("SELECT * FROM 獎金管理主表").Rows.Count)
        Assert.Equal(3, StandIn.Rows("SELECT * FROM 獎金管理明細").Rows.Count)
    End Sub

    ''' <summary>Save and cancel are clicked with the sales cell still being typed in.</summary>
    <Fact>
    Public Sub Editing_saves_the_changed_line_and_cancelling_brings_the_old_values_back()
        Seed()
        Show(Sub(f)
                 f.bnEdit.PerformClick()
                 ' The cell is never left before saving; the save must still take 40000, which
                 ' 王小明's rule turns into 2000, 1200 and 800.
                 Ui.TypeInto(Grid(f), 0, "業績", "40000")
                 f.bnSave.PerformClick()
                 ' The save records the logged-in user as the modifier.
                 Assert.Equal("tester", f.txtModiftUser.Text)
                 f.bnEdit.PerformClick()
                 f.txtExplain.Text = "改過"
                 Ui.TypeInto(Grid(f), 0, "業績", "10")
                 Ui.Answer(DialogResult.Yes)
                 ' The cancel is confirmed, so both the header text and the typed 10 must be
                 ' dropped and the saved 40000 line shown again.
                 f.bnCancel.PerformClick()
                 Assert.Equal("五月", f.txtExplain.Text)
                 Assert.Equal("王小明 40000.00 比例提撥 5.0000 2000 1200 800", Line(f, 0))
                 ' bnEdit visible again means the screen is back to browsing.
                 Assert.True(f.bnEdit.Visible)
                 f.bnMoveFirst.PerformClick()
                 ' PS00000001 is untouched by the edit of PS00000002.
                 Assert.Equal("王小明 50000.00 比例提撥 5.0000 2500 1500 1000", Line(f, 0))
             End Sub)
        Assert.Equal("40000.00 2000 1200", String.Join(" ", StandIn.Rows("SELECT 業績, 提撥金額, 業績獎金 FROM 獎金管理明細 WHERE 單據編號 = 'PS00000002' AND 項次 = 1").Rows(0).ItemArray))
        ' The header keeps 五月, because the cancelled change was never written.
        Assert.Equal("五月 tester", String.Join(" ", StandIn.Rows("SELECT 備註, 修改者 FROM 獎金管理主表 WHERE 單據編號 = 'PS00000002'").Rows(0).ItemArray))
    End Sub

    ''' <summary>The header is changed elsewhere meanwhile, so the save fails; once that change is undone, saving again writes the line too.</summary>
    <Fact>
    Public Sub A_save_that_failed_and_was_rolled_back_writes_the_lines_when_tried_again()
        Seed()
        Show(Sub(f)
                 f.bnEdit.PerformClick()
                 Ui.TypeInto(Grid(f), 0, "業績", "40000")
                 ' 備註 is changed in the table after the screen loaded it, so the stored header no
                 ' longer matches, and the save is expected to be refused.
                 StandIn.Exec("UPDATE 獎金管理主表 SET 備註 = N'別處' WHERE 單據編號 = 'PS00000002'")
                 f.bnSave.PerformClick()
                 ' The screen stays in edit mode with the typed line kept.
                 Assert.True(f.bnSave.Visible)
                 ' Restoring the stored 備註 makes the header match again, so the second save must
                 ' write the line as well as the header.
                 StandIn.Exec("UPDATE 獎金管理主表 SET 備註 = N'五月' WHERE 單據編號 = 'PS00000002'")
                 f.bnSave.PerformClick()
                 Assert.True(f.bnEdit.Visible)
             End Sub)
        ' Only one message is expected across both saves.
        Assert.Equal(1, Ui.Texts.Count)
        ' The line is joined with its header to check the new amounts and the modifier in one row.
        Assert.Equal("40000.00 2000 1200 tester", String.Join(" ", StandIn.Rows("SELECT 業績, 提撥金額, 業績獎金, 修改者 FROM 獎金管理明細, 獎金管理主表 WHERE 獎金管理明細.單據編號 = 'PS00000002' AND 項次 = 1 AND 獎金管理主表.單據編號 = 'PS00000002'").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub A_line_added_while_editing_is_numbered_after_the_others()
        Seed()
        Show(Sub(f)
                 f.bnEdit.PerformClick()
                 ' Row 2 is the new-row line under PS00000002's two existing lines.
                 EnterLine(f, 2, "陳美玲", 10000)
                 f.bnSave.PerformClick()
             End Sub)
        ' The added line takes 項次 3, after the existing 1 and 2.
        Assert.Equal({"1 王小明", "2 李大華", "3 陳美玲"}, StandIn.Rows("SELECT 項次, 員工姓名 FROM 獎金管理明細 WHERE 單據編號 = 'PS00000002' ORDER BY 總序").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub Deleting_asks_then_removes_the_header_and_its_lines()
        Seed()
        Show(Sub(f)
                 f.bnMoveFirst.PerformClick()
                 ' The first delete is refused and must keep PS00000001; the second is accepted
                 ' and must remove it, leaving the screen on PS00000002.
                 Ui.Answer(DialogResult.No)
                 f.bnDelete.PerformClick()
                 Ui.Answer(DialogResult.Yes)
                 f.bnDelete.PerformClick()
                 Assert.Equal("PS00000002", f.txtID.Text)
             End Sub)
        Assert.Equal({"PS00000002"}, StandIn.Rows("SELECT 單據編號 FROM 獎金管理主表").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        ' Both lines of PS00000002 survive, while PS00000001's single line goes with its header.
        Assert.Equal({"PS00000002", "PS00000002"}, StandIn.Rows("SELECT 單據編號 FROM 獎金管理明細").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal({"您確定要刪除嗎?", "您確定要刪除嗎?"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub Printing_gives_the_viewer_the_document_lines_with_the_company_name()
        Seed()
        Dim report As ReportDocument = Nothing
        ' The screen opens on PS00000002, so its two lines are expected as the report data.
        Show(Sub(f) report = Viewer.Capture(Sub() f.bnPrint.PerformClick()))
        Assert.IsType(Of P011_CrystalReport1)(report)
        Assert.Equal("測試公司", Viewer.Text(report, "CompanyText"))
        Assert.Equal({"王小明", "李大華"}, report.DataSource.Rows.Cast(Of DataRow).Select(Function(r) r("員工姓名")))
    End Sub

    <Fact>
    Public Sub Exit_asks_and_closes_only_on_yes()
        Seed()
        ' The form is kept in a variable so Visible can still be read after the exit click.
        Dim f As New F011A_獎金管理
        Ui.ShowModal(f, Sub(x)
                            Ui.Answer(DialogResult.No)
                            f.bnExit.PerformClick()
                            ' Refusing the prompt keeps the form open; accepting it hides the
                            ' form.
                            Assert.True(f.Visible)
                            Ui.Answer(DialogResult.Yes)
                            f.bnExit.PerformClick()
                            Assert.False(f.Visible)
                        End Sub)
        Assert.Equal({"離開嗎? ", "離開嗎? "}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_rule_gives_a_percentage_or_a_fixed_amount_and_sales_outside_every_range_clear_the_bonus()
        Seed()
        Show(Sub(f)
                 CType(C(f, "bnAddNew"), ToolStripItem).PerformClick()
                 ' 100000 is the top of 王小明's first range (0–100000), so 5% still applies: 5000,
                 ' split 3000/2000 by the 60% rate.
                 EnterLine(f, 0, "王小明", 100000)
                 Assert.Equal("王小明 100000 比例提撥 5.0000 5000 3000 2000", Line(f, 0))
                 ' 100001 falls in the second range: a fixed 8000 whatever the sales, shown as 比率
                 ' 8000 and split 4000/4000 by its 50% rate.
                 EnterLine(f, 0, Nothing, 100001)
                 Assert.Equal("王小明 100001 固定金額 8000.0000 8000 4000 4000", Line(f, 0))
                 ' 600000 is above every range, so 計價方式 becomes 不詳 and all amounts are zeroed
                 ' rather than kept from the earlier rule.
                 EnterLine(f, 0, Nothing, 600000)
                 Assert.Equal("王小明 600000 不詳 0 0 0 0", Line(f, 0))
                 ' 李大華's only range ends at 50000, so 60000 is cleared the same way.
                 EnterLine(f, 1, "李大華", 60000)
                 Assert.Equal("李大華 60000 不詳 0 0 0 0", Line(f, 1))
                 ' The unsaved document is cancelled with a confirmation; that prompt is the only
                 ' message allowed.
                 Ui.Answer(DialogResult.Yes)
                 f.bnCancel.PerformClick()
             End Sub)
        Assert.Empty(Ui.Texts.Where(Function(t) t <> "確定放棄編輯? "))
    End Sub
End Class
