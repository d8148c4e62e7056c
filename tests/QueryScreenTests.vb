Imports GarnoNor
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The receivables report (083), the SMS report (107) and the plate screen (300), shown as F000
''' shows them.
''' </summary>
Public Class QueryScreenTests
    ''' <summary>
    ''' Two companies, two customers and the ISO number for 應收帳款; sales S1, S2 and S3 fall in May,
    ''' June and July, and one return, R1, in May, is for 大同.
    ''' </summary>
    Private Shared Sub Receivables()
        StandIn.Exec("DELETE FROM CompanyAccount; DELETE FROM EL12; DELETE FROM IsoNumber; DELETE FROM 銷貨管理主表; DELETE FROM 銷貨管理明細; DELETE FROM 銷貨退回主表; DELETE FROM 銷貨退回明細;" &
                     "INSERT INTO CompanyAccount (CompanyNo, CompanyName, CompanySh) VALUES (N'C01', N'甲印刷股份有限公司', N'甲印刷'), (N'C02', N'乙印刷有限公司', N'乙印刷');" &
                     "INSERT INTO EL12 (EL120, EL121, 客戶全銜) VALUES (N'K1', N'大同', N'大同股份有限公司'), (N'K2', N'小林', N'小林企業社');" &
                     "INSERT INTO IsoNumber (ReportName, ReportIsoNumber) VALUES (N'應收帳款', N'ISO-083');" &
                     "INSERT INTO 銷貨管理主表 (單據編號, 開單日期, 客戶, 結帳月份, 合計金額, 稅額, 應收金額) VALUES (N'S1', 20240505, N'大同', N'202405', 1000, 50, 1050), (N'S2', 20240610, N'小林', N'202406', 200, 10, 210), (N'S3', 20240710, N'大同', N'202407', 300, 15, 315);" &
                     "INSERT INTO 銷貨管理明細 (單據編號, 品名, 請款數量, 單價, 小計) VALUES (N'S1', N'貼紙', 100, 10, 1000), (N'S2', N'標籤', 20, 10, 200), (N'S3', N'貼紙', 30, 10, 300);" &
                     "INSERT INTO 銷貨退回主表 (單據編號, 開單日期, 客戶, 結帳月份, 合計金額, 稅額, 應退金額) VALUES (N'R1', 20240520, N'大同', N'202405', 100, 5, 105);" &
                     "INSERT INTO 銷貨退回明細 (單據編號, 品名, 計價數量, 單價, 小計) VALUES (N'R1', N'貼紙', 10, 10, 100)")
    End Sub

    ''' <summary>Shows 083 as F000 does, fills it and presses OK; gives the report the viewer was handed.</summary>
    Private Shared Function Receivable(company As String, customer As String, fromMonth As Date, toMonth As Date) As ReportDocument
        Dim report As ReportDocument = Nothing
        Dim shortName As String = ""
        GarnoNor.My.MyProject.Forms.F083_應收帳款查詢 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F083_應收帳款查詢, Sub(f)
                                                             Dim q = CType(f, F083_應收帳款查詢)
                                                             ' The customer list shows the short names from EL12.
                                                             Assert.Equal({"大同", "小林"}, q.ComboBox2.Items.Cast(Of String).ToArray())
                                                             ' An empty company leaves the screen's own choice
                                                             ' untouched.
                                                             If company <> "" Then q.CombCompanyNo.SelectedItem = company
                                                             ' Label2 is read straight after choosing the
                                                             ' company, expecting C01's short name, 甲印刷.
                                                             shortName = q.Label2.Text
                                                             q.ComboBox2.Text = customer
                                                             q.DateTimePicker1.Value = fromMonth
                                                             q.DateTimePicker2.Value = toMonth
                                                             ' The report the viewer is handed when OK is pressed
                                                             ' is kept for the checks.
                                                             report = Viewer.Capture(Sub() q.OK_Button.PerformClick())
                                                         End Sub)
        If company <> "" Then Assert.Equal("甲印刷", shortName)
        Return report
    End Function

    <Fact>
    Public Sub Receivables_of_one_customer_list_its_sales_and_returns_of_the_months()
        Receivables()
        StandIn.Login()
        ' From May to June, 大同 has S1 and R1; S3 is in July and S2 belongs to 小林.
        Dim report = Receivable("C01", "大同", #5/1/2024#, #6/30/2024#)
        Assert.IsType(Of P014_應收帳款查詢)(report)
        ' The heading shows the company from the login rather than 甲印刷, the months as yyyy/MM ~
        ' yyyy/MM, and the ISO number.
        Assert.Equal({"測試公司", "2024/05 ~ 2024/06", "ISO-083"}, {Text(report, "CompanyText"), Text(report, "Text23"), Text(report, "txtIsoNumber")})
        Assert.Equal({"S1", "R1"}, Column(report, "單據編號"))
        ' The return's subtotal of 100 appears negated.
        Assert.Equal(New Object() {1000.0, -100.0}, Column(report, "小計1"))
        ' Each row carries the customer's full name from EL12.
        Assert.Equal({"大同股份有限公司", "大同股份有限公司"}, Column(report, "客戶全銜"))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub Receivables_without_a_customer_take_all_and_a_reversed_month_range_gives_an_empty_report()
        Receivables()
        StandIn.Login()
        ' Without a customer both customers are included, with the sales listed before the return.
        Assert.Equal({"S1", "S2", "R1"}, Column(Receivable("", "", #5/1/2024#, #6/1/2024#), "單據編號"))
        Dim report = Receivable("", "", #7/1/2024#, #5/1/2024#)
        Assert.Equal(0, report.DataSource.Rows.Count)
        ' A reversed range gives no rows, but the heading still shows the months as chosen.
        Assert.Equal("2024/07 ~ 2024/05", Text(report, "Text23"))
        Assert.Empty(Ui.Texts)
    End Sub

    ''' <summary>Shows 107 as F000 does, fills it and presses OK; gives the report the viewer was handed.</summary>
    Private Shared Function Sms(sender As String, fromDay As Date, toDay As Date) As ReportDocument
        Dim report As ReportDocument = Nothing
        GarnoNor.My.MyProject.Forms.F107_簡訊報表查詢 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F107_簡訊報表查詢, Sub(f)
                                                             Dim q = CType(f, F107_簡訊報表查詢)
                                                             q.ComboBox1.Text = sender
                                                             q.DateTimePicker1.Value = fromDay
                                                             q.DateTimePicker2.Value = toDay
                                                             report = Viewer.Capture(Sub() q.OK_Button.PerformClick())
                                                             ' After OK the query screen is no longer visible.
                                                             Assert.False(q.Visible)
                                                         End Sub)
        Return report
    End Function

    <Fact>
    Public Sub The_SMS_report_lists_the_messages_of_the_days_and_of_one_sender_when_given()
        ' The edge rows: c at 04/30 23:59 and d at 06/01 00:00 lie outside May, while b at 05/31
        ' 23:30 lies inside.
        StandIn.Exec("DELETE FROM D138_NewBrief; INSERT INTO D138_NewBrief (SendUser, Subject, SendDate) VALUES " &
                     "(N'王小明', N'a', '2024/05/01 09:00:00'), (N'李大華', N'b', '2024/05/31 23:30:00'), (N'王小明', N'c', '2024/04/30 23:59:00'), (N'王小明', N'd', '2024/06/01 00:00:00'), (N'王小明', N'e', '2024/05/10 08:00:00')")
        StandIn.Login()
        Dim report = Sms("王小明", #5/1/2024#, #5/31/2024#)
        Assert.IsType(Of P048_簡訊報表)(report)
        ' Only 王小明's May messages, a and e, are listed.
        Assert.Equal({"a", "e"}, Column(report, "Subject"))
        ' The heading's to-day is stretched to 23:59:59, which is why the 23:30 message b counts.
        Assert.Equal({"測試公司", "發訊者: 王小明  日期: 2024/05/01 00:00:00 ~ 2024/05/31 23:59:59"}, {Text(report, "CompanyText"), Text(report, "Text8")})
        ' An empty sender takes every sender, listed in date order, so 李大華's b comes last.
        Assert.Equal({"a", "e", "b"}, Column(Sms("", #5/1/2024#, #5/31/2024#), "Subject"))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_plate_screen_opens_on_the_last_bonus_document_with_its_lines_or_on_none()
        ' PS00000002 is both the higher number and the first one inserted.
        StandIn.Exec("DELETE FROM 獎金管理主表; INSERT INTO 獎金管理主表 (單據編號, 建檔者, 建檔日期, 修改者, 修改日期) VALUES " &
                     "(N'PS00000002', N'陳美玲', 20240514, N'林志強', 20240515), (N'PS00000001', N'王小明', 20240401, N'李大華', 20240402)")
        StandIn.Exec("DELETE FROM 獎金管理明細; INSERT INTO 獎金管理明細 (單據編號, 項次, 員工姓名) VALUES (N'PS00000002', 1, N'張三'), (N'PS00000001', 1, N'李四')")
        StandIn.Login()
        GarnoNor.My.MyProject.Forms.K001_製版管理系統 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.K001_製版管理系統, Sub(f)
                                                            Dim k = CType(f, K001_製版管理系統)
                                                            ' The screen opens on PS00000002, with its creator,
                                                            ' modifier and dates.
                                                            Assert.Equal({"PS00000002", "陳美玲", "20240514", "林志強", "20240515"},
                                                                         {k.bnPosition.Text, k.TxtCreateUser.Text, k.txtCreateDate.Text, k.txtModiftUser.Text, k.txtModifyDate.Text})
                                                            Dim line = k.DGDetails.Rows(0).Cells
                                                            ' Its first detail line is its own line, not
                                                            ' PS00000001's.
                                                            Assert.Equal(New Object() {"PS00000002", 1, "張三"}, {line("單據編號").Value, line("項次").Value, line("員工姓名").Value})
                                                            Assert.Equal(k.DGDetails.ColumnCount, line.Count)  'a cell for each column: Mono throws painting one without
                                                            Assert.True(k.bnEdit.Enabled)
                                                        End Sub)
        ' With no documents left, the screen is opened again.
        StandIn.Exec("DELETE FROM 獎金管理主表")
        GarnoNor.My.MyProject.Forms.K001_製版管理系統 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.K001_製版管理系統, Sub(f)
                                                            Dim k = CType(f, K001_製版管理系統)
                                                            Assert.True(k.Visible)
                                                            Assert.Equal("0", k.bnPosition.Text)  'the designer's text: no document opened
                                                            ' With no document, editing stays off.
                                                            Assert.False(k.bnEdit.Enabled)
                                                        End Sub)
        Assert.Empty(Ui.Texts)
    End Sub
End Class
