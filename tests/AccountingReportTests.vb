Imports GarnoNor
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The query dialogs on A001_DialogFrmBase: the journal (008), the ledger (009), the
''' income statement (011) and the bonus report (013), each shown as F000 shows it, filled, and OK
''' pressed; then what the report viewer was given.
''' </summary>
Public Class AccountingReportTests
    ''' <summary>
    ''' Shows the dialog modally, sets the range (and the subject and account), presses OK, and gives
    ''' the report that the viewer held when it opened (Nothing when it did not open).
    ''' </summary>
    Private Function Run(f As A001_DialogFrmBase, d1 As Date, d2 As Date, Optional subject As String = "", Optional account As String = "") As ReportDocument
        ' Subject and account go into ComboBox1 and ComboBox2 only when non-empty, so a caller
        ' that omits them leaves whatever the form loaded there when OK is clicked.
        Dim seen = Viewer.Capture(Sub() Ui.ShowModal(f, Sub(x)
                                                             f.DateTimePicker1.Value = d1
                                                             f.DateTimePicker2.Value = d2
                                                             If subject <> "" Then f.ComboBox1.Text = subject
                                                             If account <> "" Then f.ComboBox2.Text = account
                                                             f.OK_Button.PerformClick()
                                                         End Sub))
        ' Every call must end with DialogResult.OK, even one where no report opens, so a cancelled
        ' dialog fails the test here rather than returning Nothing.
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Return seen
    End Function

    ''' <summary>The lines of a report as "code explain amount1 amount2 balance".</summary>
    Private Shared Function Lines(report As ReportDocument) As String()
        ' Fields are joined with single spaces and DBNull becomes empty, so in "1101 期初   700" the
        ' three spaces mean both amounts are empty and 700 is the balance.
        Return report.DataSource.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {r("SubjectCode"), r("Explain1"), r("Amount1"), r("Amount2"), r("T餘額")}.Select(Function(v) If(IsDBNull(v), "", v.ToString)))).ToArray()
    End Function

    ''' <summary>
    ''' A chart of accounts and vouchers: cash (1101, debit-normal) and payables (2101,
    ''' credit-normal) move on both sides before and inside March 2024; the bank (1102) has no
    ''' vouchers; then revenue, returns, cost, expense, non-operating and tax in March.
    ''' </summary>
    Private Shared Sub Books(Optional catalog As String = "Printworks")
        ' Only the Printworks catalog gets its chart rewritten; LendingType -1 marks the
        ' debit-normal accounts (cash, bank, returns, cost, expenses, tax) and 0 the credit-normal
        ' ones, and 11 is the only row with ControlSubject -1.
        If catalog = "Printworks" Then
            StandIn.Exec("DELETE FROM D001_AccountingSubject;" &
                "INSERT INTO D001_AccountingSubject (AccountCode, AccountTitle, LendingType, ControlSubject, SubjectType) VALUES " &
                "(N'11', N'流動資產', -1, -1, 1), (N'1101', N'現金', -1, 0, 0), (N'1102', N'銀行存款', -1, 0, 0), (N'2101', N'應付帳款', 0, 0, 0)," &
                "(N'4101', N'銷貨收入', 0, 0, 0), (N'4102', N'銷貨退回', -1, 0, 0), (N'5101', N'進貨', -1, 0, 0), (N'6101', N'薪資支出', -1, 0, 0)," &
                "(N'7101', N'利息收入', 0, 0, 0), (N'7201', N'利息費用', -1, 0, 0), (N'8101', N'所得稅費用', -1, 0, 0)")
        End If
        ' Vouchers are wiped and reloaded in the given catalog on each call, so rows a test adds
        ' are gone once Books runs again; SubpoenaDate is a yyyymmdd number, V04 alone belongs to
        ' A2, and V06 falls in April.
        StandIn.Exec("DELETE FROM D004_Subpoena_Main; DELETE FROM D004_Subpoena_Details;" &
            "INSERT INTO D004_Subpoena_Main (SubpoenaNo, SubpoenaDate, SubpoenaType, AccNo, Explain) VALUES " &
            "(N'V01', 20240115, N'轉帳', N'A1', N'賒帳'), (N'V02', 20240229, N'現金', N'A1', N'付款'), (N'V03', 20240301, N'現金', N'A1', N'銷貨')," &
            "(N'V04', 20240310, N'現金', N'A2', N'進貨'), (N'V05', 20240331, N'轉帳', N'A1', N'月底'), (N'V06', 20240401, N'現金', N'A1', N'四月');" &
            "INSERT INTO D004_Subpoena_Details (SubpoenaNo, ItemNo, SubjectCode, SubjectName, Borrow, Amount, Explain) VALUES " &
            "(N'V01', 1, N'1101', N'現金', N'借', 1000, N'存入'), (N'V01', 2, N'2101', N'應付帳款', N'貸', 1000, N'賒帳')," &
            "(N'V02', 1, N'2101', N'應付帳款', N'借', 300, N'付款'), (N'V02', 2, N'1101', N'現金', N'貸', 300, N'付款')," &
            "(N'V03', 1, N'1101', N'現金', N'借', 1000, N'收現'), (N'V03', 2, N'4101', N'銷貨收入', N'貸', 1000, N'銷貨')," &
            "(N'V03', 3, N'4102', N'銷貨退回', N'借', 50, N'退回'), (N'V03', 4, N'1101', N'現金', N'貸', 50, N'退款')," &
            "(N'V04', 1, N'5101', N'進貨', N'借', 600, N'進貨'), (N'V04', 2, N'1101', N'現金', N'貸', 600, N'付現')," &
            "(N'V05', 1, N'6101', N'薪資支出', N'借', 200, N'薪資'), (N'V05', 2, N'2101', N'應付帳款', N'貸', 200, N'未付')," &
            "(N'V05', 3, N'1101', N'現金', N'借', 50, N'利息'), (N'V05', 4, N'7101', N'利息收入', N'貸', 50, N'利息')," &
            "(N'V05', 5, N'7201', N'利息費用', N'借', 20, N'利息'), (N'V05', 6, N'8101', N'所得稅費用', N'借', 40, N'稅')," &
            "(N'V05', 7, N'1101', N'現金', N'貸', 60, N'付現')," &
            "(N'V06', 1, N'1101', N'現金', N'借', 999, N'四月'), (N'V06', 2, N'4101', N'銷貨收入', N'貸', 999, N'四月')", catalog)
    End Sub

    <Fact>
    Public Sub The_ledger_shows_each_account_from_its_opening_balance_with_a_running_balance()
        Books()
        StandIn.Login()
        ' Cash opens at V01's debit 1000 less V02's credit 300 = 700, then runs 1700, 1650, 1700,
        ' 1640; payables open at 1000 - 300 = 700 on the credit side; each total row's balance is
        ' the net of the range (1050 - 110 = 940), not the closing 1640.
        Dim report = Run(New F007_分類帳報表, #3/1/2024#, #3/31/2024#, account:="A1")
        Assert.IsType(Of P014_CrystalReport)(report)
        ' FindText is the two dates in CStr form joined by " ~ ", so it follows the current
        ' culture's date format.
        Assert.Equal({"測試公司", CStr(#3/1/2024#) & " ~ " & CStr(#3/31/2024#), "A1"}, {Text(report, "CompanyText"), Text(report, "FindText"), Text(report, "AccNo1")})
        'Only the entries of account A1 (V04 is A2's, so 5101 shows nothing); each account's entries end in its total.
        Assert.Equal({"1101 期初   700", "1101 收現 1000  1700", "1101 退款  50 1650", "1101 利息 50  1700", "1101 付現  60 1640", " 合計 1050 110 940",
                      "2101 期初   700", "2101 未付  200 900", " 合計 0 200 200",
                      "4101 期初   0", "4101 銷貨  1000 1000", " 合計 0 1000 1000", "4102 期初   0", "4102 退回 50  50", " 合計 50 0 50",
                      "6101 期初   0", "6101 薪資 200  200", " 合計 200 0 200", "7101 期初   0", "7101 利息  50 50", " 合計 0 50 50",
                      "7201 期初   0", "7201 利息 20  20", " 合計 20 0 20", "8101 期初   0", "8101 稅 40  40", " 合計 40 0 40"}, Lines(report))
        ' Row 0 of each account is its opening row, so index 1 is the first March entry, V03, with
        ' its date as the stored yyyymmdd number.
        Assert.Equal({"V03", "20240301"}, {Column(report, "SubpoenaNo")(1), Column(report, "SubpoenaDate")(1)})
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_opening_balance_runs_to_the_day_before_the_range_and_an_account_without_entries_shows_it_alone()
        Books()
        StandIn.Login()
        'V02 (2024/02/29) is the day before: in the opening balance; V03 (2024/03/01) is the first day: listed.
        Dim report = Run(New F007_分類帳報表, #3/1/2024#, #3/1/2024#, "1101-現金")
        ' The total is the net of the one day, 1000 - 50 = 950, while the running balance ends at
        ' 1650.
        Assert.Equal({"1101 期初   700", "1101 收現 1000  1700", "1101 退款  50 1650", " 合計 1000 50 950"}, Lines(report))
        'A range with no entries: each account with a balance shows its opening row only (no total); those at zero (1102) none.
        report = Run(New F007_分類帳報表, #5/1/2024#, #5/31/2024#)
        ' With no account chosen, openings take in every voucher before May, A2's and April's
        ' included: cash 700 + 1000 - 50 - 600 + 50 - 60 + 999 = 2039, revenue 1000 + 999 = 1999.
        Assert.Equal({"1101 期初   2039", "2101 期初   900", "4101 期初   1999", "4102 期初   50", "5101 期初   600",
                      "6101 期初   200", "7101 期初   50", "7201 期初   20", "8101 期初   40"}, Lines(report))
        'A balance against the account's side (the bank overdrawn) is not zero: it shows too.
        StandIn.Exec("INSERT INTO D004_Subpoena_Details (SubpoenaNo, ItemNo, SubjectCode, SubjectName, Borrow, Amount) VALUES (N'V01', 3, N'1102', N'銀行存款', N'貸', 80)")
        ' The added line sits in V01 (January, A1) as a credit of 80 on the debit-normal bank, so
        ' its opening is -80; subject 11 narrows the list to 1101 and 1102.
        report = Run(New F007_分類帳報表, #5/1/2024#, #5/31/2024#, "11")
        Assert.Equal({"1101 期初   2039", "1102 期初   -80"}, Lines(report))
        'No posting account under the subject: the dialog says so and opens no report.
        Assert.Null(Run(New F007_分類帳報表, #5/1/2024#, #5/31/2024#, "9"))
        Assert.Equal({"查無資料。"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_income_statement_nets_each_class_on_its_own_side_with_the_profits_and_percentages()
        Books()
        StandIn.Login()
        ' January to March takes V03, V04 (though it is A2's) and V05 but not April's V06; net
        ' revenue 1000 - 50 = 950 is the 100 base, so 1000/950 gives 105.26, gross profit 950 -
        ' 600 = 350 gives 36.84, operating profit 350 - 200 = 150 gives 15.79, pretax 150 + 50 -
        ' 20 = 180 gives 18.95, and net profit 180 - 40 = 140 gives 14.74.
        Dim report = Run(New F008_損益表, #1/1/2024#, #3/31/2024#)
        Assert.IsType(Of P016_CrystalReport)(report)
        Assert.Equal({"測試公司", CStr(#1/1/2024#) & " ~ " & CStr(#3/31/2024#)}, {Text(report, "CompanyText"), Text(report, "FindText")})
        ' Empty and DBNull fields are dropped before joining, so each asserted line lists only the
        ' filled columns and does not show which column a value came from.
        Dim rows = report.DataSource.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {r("Title"), r("AccountNo"), r("Title2"), r("Title3"), r("Amount1"), r("Amount2"), r("TotalAmount2"), r("TotalAmount3"), r("Per_Cent")}.Select(Function(v) If(IsDBNull(v), "", v.ToString)).Where(Function(v) v <> ""))).ToArray()
        Assert.Equal({"01 營業收入 4101 1000 105.26", "01 營業收入 4102 50 5.26", "01 營業收入 收益淨額 50 1000 950 100",
                      "02 營業成本 5101 600", "02 營業成本 營業毛利 350 36.84",
                      "03 營業費用 6101 200 21.05", "03 營業費用 營業費用合計 營業純益 200 0 200 150 15.79",
                      "04 營業外收入與費用 7101 50", "04 營業外收入與費用 7201 20", "04 營業外收入與費用 營業外收入費用合計 稅前純益 30 180 18.95",
                      "05 所得稅費用 8101 40", "05 所得稅費用 所得稅費用合計 本期純益 40 0 40 140 14.74"}, rows)
    End Sub

    <Fact>
    Public Sub The_journal_lists_the_vouchers_of_the_range_narrowed_by_subject_and_account()
        ' LabPrint skips the chart insert in Books and has the vouchers written with LabPrint as
        ' the catalog.
        Books("LabPrint")
        StandIn.Login()
        Dim report = Run(New F006_日記帳報表, #3/31/2024#, #3/31/2024#)
        Assert.IsType(Of P015_CrystalReport)(report)
        Assert.Equal("測試公司", Text(report, "CompanyText"))
        ' Only V05 falls on 3/31, and its seven lines come in item order.
        Assert.Equal({"6101", "2101", "1101", "7101", "7201", "8101", "1101"}, Column(report, "SubjectCode"))
        ' Subject 1101 and account A1 over March drop V04 (A2's); the asserted order puts both
        ' debit lines (V03 1000, V05 50) ahead of both credit lines (V03 50, V05 60), with the
        ' other amount column Nothing.
        report = Run(New F006_日記帳報表, #3/1/2024#, #3/31/2024#, "1101", "A1")
        Assert.Equal({"V03", "V05", "V03", "V05"}, Column(report, "SubpoenaNo"))
        Assert.Equal(New Object() {1000.0, 50.0, Nothing, Nothing}, Column(report, "Amount1"))
        Assert.Equal(New Object() {Nothing, Nothing, 50.0, 60.0}, Column(report, "Amount2"))
    End Sub

    <Fact>
    Public Sub The_bonus_report_lists_the_months_of_the_range_for_the_employee_chosen()
        ' This test does not call Books; it loads the employee list and the two bonus tables, with
        ' PS03 in April outside the first range.
        StandIn.Exec("DELETE FROM EL17A; DELETE FROM 獎金管理主表; DELETE FROM 獎金管理明細;" &
            "INSERT INTO EL17A (EL17A0, EL17A2) VALUES (N'E1', N'王小明'), (N'E2', N'李大華');" &
            "INSERT INTO 獎金管理主表 (單據編號, 月份) VALUES (N'PS01', N'202401'), (N'PS02', N'202402'), (N'PS03', N'202404');" &
            "INSERT INTO 獎金管理明細 (單據編號, 項次, 員工姓名, 業績, 業績獎金) VALUES (N'PS01', 1, N'王小明', 1000, 10), (N'PS01', 2, N'李大華', 2000, 20)," &
            "(N'PS02', 1, N'王小明', 3000, 30), (N'PS03', 1, N'王小明', 4000, 40)")
        StandIn.Login()
        Dim f As New F012_獎金查詢
        ' January to March for 王小明 picks PS01 (10) and PS02 (30), but neither PS03 (202404) nor
        ' 李大華's line in PS01.
        Dim report = Run(f, #1/1/2024#, #3/31/2024#, account:="王小明")
        ' ComboBox2 must list the employee names in the order they were inserted into EL17A.
        Assert.Equal({"王小明", "李大華"}, f.ComboBox2.Items.Cast(Of String))
        ' After OK the progress bar must be hidden again and the timer stopped.
        Assert.True(f.ProgressBar1.Visible = False AndAlso Not f.Timer1.Enabled)
        Assert.IsType(Of P017_CrystalReport1)(report)
        Assert.Equal({"測試公司", "姓名: 王小明 月份: 2024/01 ~ 2024/03"}, {Text(report, "CompanyText"), Text(report, "Text10")})
        Assert.Equal(New Object() {10.0, 30.0}, Column(report, "業績獎金"))
        ' With no employee chosen, January returns both PS01 lines, asserted with 李大華 first
        ' although that is item 2.
        report = Run(New F012_獎金查詢, #1/1/2024#, #1/31/2024#)
        Assert.Equal({"李大華", "王小明"}, Column(report, "員工姓名"))
    End Sub

    <Fact>
    Public Sub Each_code_opens_its_dialog_from_the_start_and_closing_it_ends_the_program()
        StandIn.Start()
        ' Each entry pairs a code with the form it must open; the code goes in as the fourth
        ' comma-separated field of the argument, and the first line Launcher.Run returns must be
        ' FORM followed by that form's name.
        For Each c In {"008 F006_日記帳報表", "009 F007_分類帳報表", "011 F008_損益表", "013 F012_獎金查詢"}
            Assert.Equal("FORM " & c.Split(" "c)(1), Launcher.Run("1,測試公司,tester," & c.Split(" "c)(0) & ",app,zh-TW,rpt,").First())
        Next
    End Sub

    <Fact>
    Public Sub Cancel_closes_each_dialog_without_a_report()
        StandIn.Login()
        ' The viewer's source is cleared first, so the final Assert.Null shows that no cancelled
        ' dialog set a report.
        GarnoNor.My.MyProject.Forms.Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = Nothing
        For Each f As A001_DialogFrmBase In {New F006_日記帳報表, New F007_分類帳報表, New F008_損益表, New F012_獎金查詢}
            Ui.ShowModal(f, Sub(x)
                                f.Cancel_Button.PerformClick()
                                Ui.Pump()
                            End Sub)
            Assert.Equal(DialogResult.Cancel, f.DialogResult)
            f.Dispose()
        Next
        Assert.Null(GarnoNor.My.MyProject.Forms.Frm_DeliveryReport2.CrystalReportViewer1.ReportSource)
    End Sub
End Class
