Imports GarnoNor

''' <summary>
''' The existing modules' own calls through the stand-in, as the screens use them, and
''' the pure rules they hold.
''' </summary>
Public Class DataAccessTests
    <Fact>
    Public Sub Single_value_by_a_text_a_number_and_a_date_key()
        ' Each table is emptied before its one row goes in, so every lookup below can match at
        ' most that row.
        StandIn.Exec("DELETE FROM CompanyAccount; DELETE FROM D004_Subpoena_Main; DELETE FROM D030_InvoiceBook;" &
                     "INSERT INTO CompanyAccount (CompanyNo, CompanyName) VALUES (N'C01', N'甲公司');" &
                     "INSERT INTO D004_Subpoena_Main (SubpoenaNo, SubpoenaDate) VALUES (N'V01', 20240501);" &
                     "INSERT INTO D030_InvoiceBook (InvoiceBookMonth, NowDate) VALUES (N'B01', '2024/05/01 00:00:00')")
        StandIn.Login()
        ' The last argument goes with the kind of key, as the test name has it: a single quote for
        ' the text CompanyNo, nothing for the numeric SubpoenaDate, and "#" for the NowDate date
        ' key.
        Assert.Equal("甲公司", 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", "C01", "'"))
        Assert.Equal("V01", 取得單一值("D004_Subpoena_Main", "SubpoenaDate", "SubpoenaNo", "20240501", ""))
        Assert.Equal("B01", 取得單一值("D030_InvoiceBook", "NowDate", "InvoiceBookMonth", "2024/05/01", "#"))
        ' A key with no row gives empty text rather than Nothing, and the assertion after it
        ' expects Ui.Texts to stay empty through all four lookups.
        Assert.Equal("", 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", "C99", "'"))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub A_field_by_row_number_gives_its_text_or_empty_text_for_a_null()
        StandIn.Exec("DELETE FROM D024_Immediate_Communication; INSERT INTO D024_Immediate_Communication (Tsn, Sender, Message) VALUES (7, N'王小明', NULL)")
        StandIn.Login()
        Assert.Equal("王小明", GetFieldValue("D024_Immediate_Communication", "Sender", 7))
        ' Message was inserted as NULL, so this checks that a null field comes back as empty text,
        ' while Sender on the same row (Tsn 7) comes back as stored.
        Assert.Equal("", GetFieldValue("D024_Immediate_Communication", "Message", 7))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub The_start_up_takes_the_company_name_for_a_company_number()
        StandIn.Exec("DELETE FROM CompanyAccount; INSERT INTO CompanyAccount (CompanyNo, CompanyName) VALUES (N'C01', N'甲公司')")
        StandIn.Login(company:="C01")
        Assert.Equal("甲公司", CompanyName1)
        ' This value is no CompanyNo in the table, so CompanyName1 is expected to take the passed
        ' value itself.
        StandIn.Login(company:="乙公司")
        Assert.Equal("乙公司", CompanyName1)
    End Sub

    <Fact>
    Public Sub A_system_option_is_read_or_its_default_given()
        StandIn.Exec("DELETE FROM 系統選項設定; INSERT INTO 系統選項設定 (名稱, 值) VALUES (N'發票稅率', N'7')")
        StandIn.Login()
        Assert.Equal("7", 公用程序.取得系統選項設定("發票稅率", "5"))
        ' 沒有的選項 has no row, so the default "5" comes back; for 發票稅率 the stored "7" wins over the
        ' same default.
        Assert.Equal("5", 公用程序.取得系統選項設定("沒有的選項", "5"))
    End Sub

    <Fact>
    Public Sub A_failing_query_shows_its_message_and_gives_no_reader()
        StandIn.Login()
        Dim conn As Object = Nothing
        ' The reader is Nothing for the failing SELECT, and exactly one text naming the missing
        ' table is expected.
        Assert.Null(SA000_設定連線("SELECT Explain FROM NoSuchTable", conn))
        Assert.Single(Ui.Texts)
        Assert.Contains("NoSuchTable", Ui.Texts(0))
    End Sub

    <Fact>
    Public Sub Statements_in_a_transaction_commit_or_roll_back_together()
        StandIn.Exec("DELETE FROM 系統選項設定")
        StandIn.Login()
        Dim trans As Object = TelverelConn.BeginTransaction()
        Assert.True(SqlCommandFun交易("INSERT INTO 系統選項設定 (名稱, 值) VALUES (N'A', N'1')", TelverelConn, trans))
        trans.Commit()
        trans = TelverelConn.BeginTransaction()
        Assert.True(SqlCommandFun交易("INSERT INTO 系統選項設定 (名稱, 值) VALUES (N'B', N'2')", TelverelConn, trans))
        ' Inside the second transaction B goes in, then a second A is refused (False), which
        ' relies on 名稱 being unique; the Rollback then removes B as well, leaving only the
        ' committed A, and the refusal is the single expected text.
        Assert.False(SqlCommandFun交易("INSERT INTO 系統選項設定 (名稱, 值) VALUES (N'A', N'3')", TelverelConn, trans))
        trans.Rollback()
        Assert.Equal({"A"}, StandIn.Rows("SELECT 名稱 FROM 系統選項設定").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Single(Ui.Texts)
    End Sub

    <Fact>
    Public Sub A_column_list_holds_its_distinct_values_in_order()
        StandIn.Exec("DELETE FROM EL17A; INSERT INTO EL17A (EL17A0, EL17A2, 部門) VALUES (N'E1', N'甲', N'業務部'), (N'E2', N'乙', N'會計部'), (N'E3', N'丙', N'業務部'), (N'E4', N'丁', N'')")
        StandIn.Login()
        Dim combo As New ComboBox
        ' "old" goes in first, so a count of 2 shows three things: the list is cleared before
        ' loading, E4's empty 部門 is left out, and 業務部, held by E1 and E3, appears once.
        combo.Items.Add("old")
        公用程序.載入單一欄位清單(combo, "EL17A", "部門")
        ' Sorting ordinally before comparing checks which values are there, not the order the list
        ' gives them in.
        Assert.Equal({"會計部", "業務部"}, combo.Items.Cast(Of String).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
        Assert.Equal(2, combo.Items.Count)
    End Sub

    <Fact>
    Public Sub Invoice_numbers_need_two_letters_and_eight_digits()
        Ui.Reset()
        Assert.True(公用程序.發票編碼檢查("ab12345678"))
        ' Empty text is refused without adding to Ui.Texts; each of the three refusals after it
        ' adds one message, in call order.
        Assert.False(公用程序.發票編碼檢查(""))
        Assert.Empty(Ui.Texts)
        Assert.False(公用程序.發票編碼檢查("AB123"))
        Assert.False(公用程序.發票編碼檢查("A112345678"))
        Assert.False(公用程序.發票編碼檢查("AB1234567"))
        Assert.Equal({"發票必須為 10 碼。", "發票字軌必須是英文字", "發票流水號3-10碼必須是數字"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub Letters_and_digits_split_at_the_first_digit()
        Dim en = "x", nu = "y"
        公用程序.分離英數字("AB12C", en, nu)
        Assert.Equal({"AB", "12C"}, {en, nu})
        公用程序.分離英數字("123", en, nu)
        Assert.Equal({"", "123"}, {en, nu})
        公用程序.分離英數字("ABC", en, nu)
        ' "ABC" holds no digit, and the expectation is that en and nu keep "" and "123" from the
        ' previous call.
        Assert.Equal({"", "123"}, {en, nu})
    End Sub

    <Fact>
    Public Sub Digits_have_their_formal_numerals()
        ' Digits 0, 1, 5 and 9 map to their formal numerals, and 10, outside 0 to 9, is expected
        ' to give "??".
        Assert.Equal("零壹伍玖??", String.Concat({0, 1, 5, 9, 10}.Select(Function(d) 會計程序.金額大寫單字(d))))
    End Sub
End Class
