''' <summary>The program's start: the argument, the connection and the dispatch.</summary>
Public Class StartTests
    <Fact>
    Public Sub A_code_opens_its_screen_and_closing_it_ends_the_program()
        StandIn.Start()
        ' The fourth comma-separated field, 003, picks the screen; the program outputs only its
        ' form line and then ENDED.
        Dim lines = Launcher.Run("1,測試公司,tester,003,app,zh-TW,rpt,")
        Assert.Equal({"FORM F003_獎金規則設定", "ENDED"}, lines)
    End Sub

    <Fact>
    Public Sub The_modeless_001_screen_stays_open_after_F000_closes()
        StandIn.Start()
        ' Contains, not Equal: only the line showing the 001 form still open after F000 closed is
        ' checked.
        Assert.Contains("FORM F001_應付對帳系統 after F000 closed", Launcher.Run("1,測試公司,tester,001,app,zh-TW,rpt,"))
    End Sub

    <Fact>
    Public Sub An_argument_without_a_comma_or_an_unknown_code_is_refused()
        StandIn.Start()
        ' An argument with no commas and a code, 999, that matches no screen both yield the same
        ' error box first.
        Assert.Equal("BOX 參數錯誤。", Launcher.Run("003").First())
        Assert.Equal("BOX 參數錯誤。", Launcher.Run("1,測試公司,tester,999,app,zh-TW,rpt,").First())
    End Sub

    <Fact>
    Public Sub F127s_sort_and_list_width_are_kept_for_the_next_start()
        StandIn.Start()
        ' Both runs share this fresh random folder, so the second reads what the first saved.
        Dim home = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Assert.Contains("F127 單據編號 209", Launcher.Run("1,測試公司,tester,016,app,zh-TW,rpt,", f127:="銀行名稱,300", home:=home))
        ' Given an empty f127, this run must report the 銀行名稱 sort and 300 width kept from the
        ' first run.
        Assert.Contains("F127 銀行名稱 300", Launcher.Run("1,測試公司,tester,016,app,zh-TW,rpt,", f127:="", home:=home))
    End Sub

    <Fact>
    Public Sub Without_the_database_the_program_says_so_and_ends()
        ' StandIn is not started; a free local port with a two-second timeout makes the connection
        ' fail quickly.
        Dim lines = Launcher.Run("1,測試公司,tester,003,app,zh-TW,rpt,", "Data Source=127.0.0.1," & StandIn.FreePort() & ";User ID=sa;Password=x;Connect Timeout=2")
        Assert.Equal({"BOX 無法連線到資料庫"}, lines)
    End Sub
End Class
