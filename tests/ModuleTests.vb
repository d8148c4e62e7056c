''' <summary>The shared members of M001_StarModule, on the stand-in as F000 joins it.</summary>
Public Class ModuleTests

    <Fact>
    Public Sub A_new_number_follows_the_highest_of_its_prefix()
        StandIn.Login()
        StandIn.Exec("DELETE FROM D023_DeliveryReturn_Main")
        ' The callers take the number while their transaction is open on the shared connection.
        Dim tr = M001_StarModule.TelverelConn.BeginTransaction()
        ' On an empty table the number is the prefix followed by eight digits, starting at 1.
        Assert.Equal("RT00000001", M001_StarModule.取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", "RT"))
        ' The rollback leaves nothing behind, so the later inserts start from an empty table.
        tr.Rollback()
        StandIn.Exec("INSERT INTO D023_DeliveryReturn_Main (DeliveryReturnNo) VALUES ('RT00000001'); INSERT INTO D023_DeliveryReturn_Main (DeliveryReturnNo) VALUES ('XX00000009')")
        Assert.Equal("RT00000002", M001_StarModule.取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", "RT"))
        ' Each prefix is counted on its own: XX00000009 gives XX00000010 while RT goes on to
        ' RT00000002.
        Assert.Equal("XX00000010", M001_StarModule.取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", "XX"))
        ' A prefix with no rows starts again at 1.
        Assert.Equal("PS00000001", M001_StarModule.取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", "PS"))
        ' An empty prefix gives an empty number.
        Assert.Equal("", M001_StarModule.取得新編號("D023_DeliveryReturn_Main", "DeliveryReturnNo", ""))
    End Sub

    <Fact>
    Public Sub A_number_is_a_duplicate_only_when_another_row_holds_it()
        StandIn.Login()
        StandIn.Exec("DELETE FROM D014_SalesInvoice_Main; DELETE FROM D032_InvoicePrintSet")
        StandIn.Exec("INSERT INTO D014_SalesInvoice_Main (InvoiceNo) VALUES ('AB12345678'); INSERT INTO D032_InvoicePrintSet (CheckSetNo) VALUES ('CL00000001')")
        Dim invoiceTsn = CLng(StandIn.Rows("SELECT Tsn FROM D014_SalesInvoice_Main").Rows(0)(0))
        Dim setTsn = CLng(StandIn.Rows("SELECT Tsn FROM D032_InvoicePrintSet").Rows(0)(0))
        ' F041's form: number, field, table, Tsn.
        Assert.False(M001_StarModule.編號是否重複("AB12345678", "InvoiceNo", "D014_SalesInvoice_Main", invoiceTsn))
        ' Tsn 0 belongs to no row, so the existing AB12345678 counts as held by another row.
        Assert.True(M001_StarModule.編號是否重複("AB12345678", "InvoiceNo", "D014_SalesInvoice_Main", 0))
        ' A number that no row holds is never a duplicate.
        Assert.False(M001_StarModule.編號是否重複("AB12345679", "InvoiceNo", "D014_SalesInvoice_Main", 0))
        ' F127's form: table, field, Tsn field, number, Tsn.
        Assert.False(M001_StarModule.編號是否重複("D032_InvoicePrintSet", "CheckSetNo", "Tsn", "CL00000001", setTsn))
        ' The same number checked for a different Tsn is a duplicate.
        Assert.True(M001_StarModule.編號是否重複("D032_InvoicePrintSet", "CheckSetNo", "Tsn", "CL00000001", setTsn + 1))
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub A_right_is_granted_only_to_the_user_holding_it()
        StandIn.Login("tester")
        StandIn.Exec("DELETE FROM UserRights")
        StandIn.Exec("INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES ('tester', N'物料管理', N'刪除'); " &
                     "INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES ('tester', N'" & ChrW(&HF2F6) & "金管理', N'新增'); " &
                     "INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES ('other', N'產品盤點', 'iAddNew')")
        Assert.True(M001_StarModule.GetUserAdmission("物料管理", "物料管理", "刪除", True))
        ' Held under the program's simplified name.
        Assert.True(M001_StarModule.GetUserAdmission("獎金管理", ChrW(&HF2F6) & "金管理", "新增", True))
        Assert.Empty(Ui.Texts)
        ' The right belongs only to 'other', so it is refused; with the last argument False, no
        ' box is shown.
        Assert.False(M001_StarModule.GetUserAdmission("產品盤點", "", "iAddNew", False))
        Assert.Empty(Ui.Texts)
        ' A right the user lacks is refused, and with True the box names both the program and the
        ' right.
        Assert.False(M001_StarModule.GetUserAdmission("物料管理", "物料管理", "新增", True))
        Assert.Equal({"您沒有「物料管理」的「新增」權限。"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub RoundA_rounds_a_half_to_even_in_mode_0_and_away_from_zero_in_mode_1()
        ' Mode 0 rounds halves to even: 2.5 gives 2 and 3.5 gives 4.
        Assert.Equal(2.0, M001_StarModule.RoundA(2.5, 0, 0))
        Assert.Equal(4.0, M001_StarModule.RoundA(3.5, 0, 0))
        ' Mode 1 rounds halves away from zero on both signs.
        Assert.Equal(3.0, M001_StarModule.RoundA(2.5, 0, 1))
        Assert.Equal(-3.0, M001_StarModule.RoundA(-2.5, 0, 1))
        ' Halves that a Double holds just below the half.
        Assert.Equal(1.01, M001_StarModule.RoundA(1.005, 2, 1))
        Assert.Equal(12.34, M001_StarModule.RoundA(12.345, 2, 0))
        Assert.Equal(12.35, M001_StarModule.RoundA(12.345, 2, 1))
    End Sub

    <Fact>
    Public Sub GetDataTable_creates_the_set_fills_the_table_and_returns_it()
        StandIn.Login()
        StandIn.Exec("DELETE FROM EL17A")
        StandIn.Exec("INSERT INTO EL17A (EL17A0, EL17A2, 部門) VALUES ('E1', N'王小明', N'業務部'); INSERT INTO EL17A (EL17A0, EL17A2, 部門) VALUES ('E2', N'李大同', N'會計部')")
        ' GetDataTable builds the DataSet itself when it is handed Nothing, and the caller's ds
        ' then holds it.
        Dim ds As DataSet = Nothing
        Dim t = M001_StarModule.GetDataTable("SELECT EL17A0, EL17A2 FROM EL17A ORDER BY EL17A0", ds, "Emp")
        Assert.Same(ds.Tables("Emp"), t)
        Assert.Equal({"王小明", "李大同"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("EL17A2"))))
        ' A second fill adds to the rows the caller kept.
        M001_StarModule.GetDataTable("SELECT EL17A0, EL17A2 FROM EL17A WHERE EL17A0 = 'E1'", ds, "Emp")
        ' 2 rows from the first fill plus 1 from this one gives 3.
        Assert.Equal(3, t.Rows.Count)
        ' A bad query goes up to the caller's Catch.
        Assert.ThrowsAny(Of Exception)(Function() M001_StarModule.GetDataTable("SELECT * FROM NoSuchTable", ds, "Emp"))
    End Sub

    <Fact>
    Public Sub SqlCommandFun_runs_a_statement_or_shows_why_it_failed()
        StandIn.Login()
        StandIn.Exec("DELETE FROM EL17A")
        StandIn.Exec("INSERT INTO EL17A (EL17A0, EL17A2) VALUES ('E1', N'王小明')")
        Assert.True(M001_StarModule.SqlCommandFun("UPDATE EL17A SET 部門 = N'業務部' WHERE EL17A0 = 'E1'"))
        Assert.Equal("業務部", CStr(StandIn.Rows("SELECT 部門 FROM EL17A").Rows(0)(0)))
        Assert.Empty(Ui.Texts)
        ' A second E1 is refused: the call returns False, shows one non-empty box and adds no row.
        Assert.False(M001_StarModule.SqlCommandFun("INSERT INTO EL17A (EL17A0, EL17A2) VALUES ('E1', N'重複')"))
        Assert.Single(Ui.Texts)
        Assert.NotEqual("", Ui.Texts(0))
        Assert.Equal(1, StandIn.Rows("SELECT * FROM EL17A").Rows.Count)
    End Sub
End Class
