Imports GarnoNor
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The report viewer's prints, called on the viewer's default instance as the program
''' calls them: what the viewer was given when it opened.
''' </summary>
Public Class ReportTests
    ''' <summary>Runs a print on the viewer's default instance, as the program calls it.</summary>
    Private Function Shown(print As Action(Of Frm_DeliveryReport2)) As ReportDocument
        ' Each print goes through My.Forms' default viewer, and the report the viewer received is
        ' returned.
        Return Viewer.Capture(Sub() print(GarnoNor.My.MyProject.Forms.Frm_DeliveryReport2))
    End Function

    ''' <summary>
    ''' The rows go into the LabPrint catalog; V01's lines are stored as 20, 10, 30, 40, V02 uses
    ''' the simplified 贷, and V03 and V04 sit just outside May.
    ''' </summary>
    Private Shared Sub Vouchers()
        StandIn.Exec("DELETE FROM D004_Subpoena_Main; DELETE FROM D004_Subpoena_Details;" &
                     "INSERT INTO D004_Subpoena_Main (SubpoenaNo, SubpoenaDate, SubpoenaType, AccNo, Explain) VALUES " &
                     "(N'V01', 20240501, N'轉帳', N'A1', N'五月'), (N'V02', 20240531, N'現金', N'A2', N'月底')," &
                     "(N'V03', 20240430, N'現金', N'A1', N'四月'), (N'V04', 20240601, N'現金', N'A1', N'六月');" &
                     "INSERT INTO D004_Subpoena_Details (SubpoenaNo, ItemNo, SubjectCode, SubjectName, Borrow, Amount) VALUES " &
                     "(N'V01', 20, N'1101', N'現金', N'借', 100), (N'V01', 10, N'5101', N'進貨', N'借', 50)," &
                     "(N'V01', 30, N'2101', N'應付帳款', N'貸', 120), (N'V01', 40, N'4101', N'銷貨收入', N'貸', 30)," &
                     "(N'V02', 1, N'1101', N'現金', N'贷', 70), (N'V03', 1, N'1101', N'現金', N'借', 9), (N'V04', 1, N'1101', N'現金', N'借', 8)",
                     "LabPrint")
    End Sub

    <Fact>
    Public Sub A_voucher_prints_its_lines_numbered_from_1_with_each_side_in_its_column()
        Vouchers()
        StandIn.Login()
        Dim report = Shown(Sub(f) f.列印傳票("V01"))
        Assert.IsType(Of P013_CrystalReport)(report)
        Assert.Equal("測試公司", Text(report, "CompanyText"))
        ' The lines are ordered by their stored ItemNo (10, 20, 30, 40) and then shown renumbered
        ' 1 to 4.
        Assert.Equal({"1", "2", "3", "4"}, Column(report, "ItemNo"))
        Assert.Equal({"進貨", "現金", "應付帳款", "銷貨收入"}, Column(report, "SubjectName"))
        ' Debit (借) amounts fill Amount1 and credit (貸) amounts fill Amount2, leaving the other
        ' column Nothing.
        Assert.Equal(New Object() {50.0, 100.0, Nothing, Nothing}, Column(report, "Amount1"))
        Assert.Equal(New Object() {Nothing, Nothing, 120.0, 30.0}, Column(report, "Amount2"))
        Assert.Equal("五月", Column(report, "Explain1")(0))

        ' An unknown voucher still opens the same report, with no rows and no box.
        report = Shown(Sub(f) f.列印傳票("V99"))
        Assert.IsType(Of P013_CrystalReport)(report)
        Assert.Equal(0, report.DataSource.Rows.Count)
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_journal_lists_the_dates_in_range_narrowed_by_subject_and_account_when_given()
        Vouchers()
        StandIn.Login()
        Dim report = Shown(Sub(f) f.列印日記帳("20240501", "20240531", "", ""))
        Assert.IsType(Of P015_CrystalReport)(report)
        Assert.Equal("測試公司", Text(report, "CompanyText"))
        ' Only V01 and V02 fall between 20240501 and 20240531.
        Assert.Equal({"V02", "V01", "V01", "V01", "V01"}, Column(report, "SubpoenaNo"))
        Assert.Equal({Nothing, "借", "借", Nothing, Nothing}, Column(report, "Borrow1"))
        Assert.Equal(New Object() {Nothing, 50.0, 100.0, Nothing, Nothing}, Column(report, "Amount1"))
        ' V02's simplified 贷 still lands in the second column.
        Assert.Equal({"贷", Nothing, Nothing, "貸", "貸"}, Column(report, "Borrow2"))
        Assert.Equal(New Object() {70.0, Nothing, Nothing, 120.0, 30.0}, Column(report, "Amount2"))

        ' Subject 1101 keeps only the cash lines, one in V02 and one in V01.
        report = Shown(Sub(f) f.列印日記帳("20240501", "20240531", "1101", ""))
        Assert.Equal({"V02", "V01"}, Column(report, "SubpoenaNo"))
        ' Account A1 drops V02, whose account is A2.
        report = Shown(Sub(f) f.列印日記帳("20240501", "20240531", "1101", "A1"))
        Assert.Equal({"V01"}, Column(report, "SubpoenaNo"))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_ledger_and_the_income_statement_show_the_rows_and_headings_handed_in()
        StandIn.Login()
        Dim wk As New DataTable("會計傳票")
        wk.Columns.Add("AccNo")
        wk.Rows.Add("A1")
        Dim report = Shown(Sub(f) f.列印分類帳1(wk, "2024/05/01 ~ 2024/05/31", "1101"))
        Assert.IsType(Of P014_CrystalReport)(report)
        Assert.Equal({"測試公司", "2024/05/01 ~ 2024/05/31", "1101"}, {Text(report, "CompanyText"), Text(report, "FindText"), Text(report, "AccNo1")})
        ' The table handed in is the report's data source itself.
        Assert.Same(wk, report.DataSource)

        report = Shown(Sub(f) f.列印損益表1(wk, "2024/01/01 ~ 2024/05/31", ""))
        Assert.IsType(Of P016_CrystalReport)(report)
        Assert.Equal({"測試公司", "2024/01/01 ~ 2024/05/31", ""}, {Text(report, "CompanyText"), Text(report, "FindText"), Text(report, "AccNo1")})
        Assert.Same(wk, report.DataSource)
    End Sub

    <Fact>
    Public Sub A_purchase_order_shows_the_company_and_the_rows_handed_in()
        ' The company heading comes from the login, so a different company shows through.
        StandIn.Login(company:="乙公司")
        Dim wt As New DataTable("採購單")
        wt.Columns.Add("ProductNo")
        wt.Rows.Add("P1")
        Dim report = Shown(Sub(f) f.列印採購單(wt))
        Assert.IsType(Of P012_CrystalReport)(report)
        Assert.Equal("乙公司", Text(report, "CompanyText"))
        Assert.Same(wt, report.DataSource)
    End Sub
End Class
