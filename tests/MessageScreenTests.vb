Imports GarnoNor

''' <summary>The message screens, new message (004) and message history (005), shown as F000 shows them.</summary>
Public Class MessageScreenTests
    ''' <summary>
    ''' Both ComboBox and ListBox expose Items, so the list is taken late-bound as Object and each
    ''' entry is read back as its text, which lets one helper compare either control with a string
    ''' array.
    ''' </summary>
    Private Shared Function Items(list As Object) As String()
        Return CType(list.Items, IList).Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    ''' <summary>
    ''' Four staff, three of them in 業務部 and one in 會計部, so choosing a department visibly narrows
    ''' the list; the message table is emptied too so each test counts only the rows it sends.
    ''' </summary>
    Private Shared Sub Staff()
        StandIn.Exec("DELETE FROM EL17A; DELETE FROM D024_Immediate_Communication;" &
                     "INSERT INTO EL17A (EL17A0, EL17A2, 部門) VALUES (N'E1', N'王小明', N'業務部'), (N'E2', N'李大華', N'業務部'), (N'E3', N'陳美玲', N'會計部'), (N'E4', N'林志強', N'業務部')")
    End Sub

    Private Shared Sub NewMessage(drive As Action(Of F004_新增留言))
        GarnoNor.My.MyProject.Forms.F004_新增留言 = Nothing  'a fresh screen, as F000 shows it once
        ' The drive action gets the screen already cast to F004 and runs its checks while the
        ' modal screen is up.
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F004_新增留言, Sub(f) drive(CType(f, F004_新增留言)))
    End Sub

    <Fact>
    Public Sub A_message_goes_to_each_recipient_chosen_from_a_department()
        Staff()
        StandIn.Login(user:="王小明")
        NewMessage(Sub(f)
                       ' Only the two distinct departments are offered, not one entry per
                       ' employee.
                       Assert.Equal({"會計部", "業務部"}, Items(f.ComboBox1))
                       ' Before any department is chosen, all four staff are listed.
                       Assert.Equal(4, f.lstAll.Items.Count)
                       f.ComboBox1.SelectedItem = "業務部"
                       Assert.Equal({"王小明", "李大華", "林志強"}, Items(f.lstAll))
                       ' Index 1 of 王小明, 李大華, 林志強 is 李大華; Button1 moves that one, and Button2 then
                       ' moves the other two.
                       f.lstAll.SelectedIndex = 1
                       f.Button1.PerformClick()
                       f.Button2.PerformClick()
                       ' The moved one comes first and the rest follow in their listing order,
                       ' leaving lstAll empty.
                       Assert.Equal({"李大華", "王小明", "林志強"}, Items(f.lstSelected))
                       Assert.Empty(Items(f.lstAll))
                       f.lstSelected.SelectedIndex = 0
                       ' Button3 sends the selected entry, 李大華, back to the department list.
                       f.Button3.PerformClick()
                       Assert.Equal({"王小明", "林志強"}, Items(f.lstSelected))
                       Assert.Equal({"李大華"}, Items(f.lstAll))
                       f.TextBox1.Text = "三點開會"
                       f.CheckBox1.Checked = True
                       f.Button5.PerformClick()
                       Assert.False(f.Visible)
                   End Sub)
        ' One row per recipient is expected, so the sender choosing himself gives him a row too;
        ' the checked CheckBox1 shows as receipt True.
        Dim rows = StandIn.Rows("SELECT Sender, Receiver, Message, receipt FROM D024_Immediate_Communication ORDER BY Tsn")
        Assert.Equal({"王小明|王小明|三點開會|True", "王小明|林志強|三點開會|True"}, rows.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray())
        Assert.Equal({"您的訊息已經發送成功"}, Ui.Texts)
    End Sub

    <Fact>
    Public Sub Send_wants_recipients_and_text_and_Cancel_asks_once_text_is_typed()
        Staff()
        StandIn.Login(user:="王小明")
        NewMessage(Sub(f)
                       f.TextBox1.Text = "x"
                       ' Text without recipients is refused: the first of the two identical boxes.
                       f.Button5.PerformClick()
                       f.Button2.PerformClick()
                       ' Button4 empties the chosen list, and with nobody chosen Send is disabled
                       ' until Button2 fills it again.
                       f.Button4.PerformClick()
                       Assert.False(f.Button5.Enabled)
                       f.Button2.PerformClick()
                       Assert.True(f.Button5.Enabled)
                       ' With nothing selected, Button3 moves nobody back.
                       f.lstSelected.SelectedIndex = -1
                       f.Button3.PerformClick()
                       Assert.Empty(Items(f.lstAll))
                       ' Text of only a space counts as empty, giving the second box even though
                       ' recipients are chosen.
                       f.TextBox1.Text = " "
                       f.Button5.PerformClick()
                       f.TextBox1.Text = "x"
                       ' Cancel asks only because text was typed; answering No keeps the screen
                       ' open.
                       Ui.Answer(DialogResult.No)
                       f.Button6.PerformClick()
                       Assert.True(f.Visible)
                       ' The second Cancel asks again and this time closes the screen.
                       f.Button6.PerformClick()
                       Assert.False(f.Visible)
                   End Sub)
        Assert.Equal({"留言對象或是內容不可以是空白", "留言對象或是內容不可以是空白", "確定放棄此次編輯", "確定放棄此次編輯"}, Ui.Texts)
        ' Neither refused Send nor the cancel wrote a row.
        Assert.Equal(0, StandIn.Rows("SELECT * FROM D024_Immediate_Communication").Rows.Count)
    End Sub

    ''' <summary>Messages to 李大華 sent today and 1, 2, 5, 100 and 400 days ago (read from 2 days back), one to 林志強 today.</summary>
    Private Shared Sub Messages()
        StandIn.Exec("DELETE FROM D024_Immediate_Communication")
        ' The message text is the number of days back, and Reada is 1 only from 2 days back, so
        ' days 0 and 1 stay unread; the dates are written in yyyy/MM/dd form.
        Dim values = {0, 1, 2, 5, 100, 400}.Select(Function(d) String.Format("(N'王小明', N'李大華', N'{0}', '{1}', {2})", d, Format(DateAdd("d", -d, Now), "yyyy/MM/dd HH:mm:ss"), If(d >= 2, 1, 0)))
        ' The 林志強 row is dated just after today's midnight, so it falls between the 1-day-old
        ' message and the one sent now.
        StandIn.Exec("INSERT INTO D024_Immediate_Communication (Sender, Receiver, Message, SenderDate, Reada) VALUES " & String.Join(",", values) &
                     ", (N'陳美玲', N'林志強', N'x', '" & Format(Now, "yyyy/MM/dd 00:00:01") & "', 1)")
    End Sub

    Private Shared Sub History(drive As Action(Of F025_歷史訊息))
        GarnoNor.My.MyProject.Forms.F025_歷史訊息 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F025_歷史訊息, Sub(f) drive(CType(f, F025_歷史訊息)))
    End Sub

    ''' <summary>
    ''' The grid's empty new-row placeholder is skipped, so only stored messages are counted.
    ''' </summary>
    Private Shared Function Shown(f As F025_歷史訊息, column As String) As String()
        Return f.dgMessage.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(column).Value)).ToArray()
    End Function

    <Fact>
    Public Sub The_supervisor_sees_every_message_of_the_period_and_clears_the_read_ones()
        Messages()
        StandIn.Login(user:="總監督")
        History(Sub(f)
                    ' The supervisor is given the clear button; an ordinary user is not.
                    Assert.True(f.Button1.Enabled)
                    ' On opening, only today's messages show, and for the supervisor both
                    ' receivers' messages are included.
                    Assert.Equal({"0", "x"}, Shown(f, "Message"))
                    f.RadioButton4.Checked = True
                    f.ComboBox1.SelectedItem = GarnoNor.My.Resources.留言時間
                    f.Button2.PerformClick()
                    ' RadioButton4 reaches back to the 5-day message but not the 100-day one;
                    ' sorting by 留言時間 puts the oldest first: 5, 2, 1, then x at 00:00:01, then 0
                    ' sent now.
                    Assert.Equal({"5", "2", "1", "x", "0"}, Shown(f, "Message"))
                    Ui.Answer(DialogResult.No)
                    ' Answering No leaves every row in place.
                    f.Button1.PerformClick()
                    Ui.Answer(DialogResult.Yes)
                    f.Button1.PerformClick()
                    ' Yes removes the read rows (5, 2 and x), leaving the unread 1 and 0 on
                    ' screen.
                    Assert.Equal({"1", "0"}, Shown(f, "Message"))
                    f.Button3.PerformClick()
                    Assert.False(f.Visible)
                End Sub)
        Assert.Equal({"確定要清除這些歷史訊息", "確定要清除這些歷史訊息", "清除完畢"}, Ui.Texts)
        ' Only the two unread rows remain of seven, so the read 100- and 400-day rows went as
        ' well, though they were outside the shown period.
        Assert.Equal(2, StandIn.Rows("SELECT * FROM D024_Immediate_Communication").Rows.Count)
    End Sub

    <Fact>
    Public Sub A_user_sees_the_messages_to_him_of_each_period_and_cannot_clear()
        Messages()
        StandIn.Login(user:="李大華")
        History(Sub(f)
                    ' 李大華 is not the supervisor, so clearing stays disabled.
                    Assert.False(f.Button1.Enabled)
                    Dim counts As New List(Of Integer)
                    For Each r In {f.RadioButton1, f.RadioButton2, f.RadioButton3, f.RadioButton4, f.RadioButton5}
                        r.Checked = True
                        f.Button2.PerformClick()
                        counts.Add(Shown(f, "Message").Length)
                    Next
                    ' Each wider period adds one message: today, 1, 2, 5 and 100 days back; the
                    ' 400-day one is in none, and 林志強's message never shows.
                    Assert.Equal({1, 2, 3, 4, 5}, counts)
                End Sub)
        Assert.Empty(Ui.Texts)
    End Sub

    <Fact>
    Public Sub A_period_keeps_to_its_days_where_the_culture_writes_dates_with_dashes()
        Messages()
        StandIn.Login(user:="李大華")
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' nl-NL writes dates with dashes in day-month-year order, so the period must not depend on
        ' the culture's date text.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-NL")
        Try
            History(Sub(f)
                        f.RadioButton3.Checked = True
                        f.Button2.PerformClick()
                        ' The order is sorted away here; only the three days of RadioButton3's
                        ' period are checked.
                        Assert.Equal({"0", "1", "2"}, Shown(f, "Message").OrderBy(Function(m) m))
                    End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
