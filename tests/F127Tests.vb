Imports System.Drawing
Imports GarnoNor

''' <summary>
''' F127_電子發票列印設定, the e-invoice print layouts, shown as the program shows it: a new
''' form with ShowDialog.
''' </summary>
Public Class F127Tests
    ''' <summary>
    ''' INSERT prefix shared by every seeding call: callers append one or more value tuples in
    ''' exactly this column order, fourteen values each, and CreateUser is always 'a' so a save by
    ''' the test user ('tester') can be told apart.
    ''' </summary>
    Private Const Cols As String = "INSERT INTO D032_InvoicePrintSet (CheckSetNo, Bank, Paper_Left, Paper_Top, InvoiceeNo_FontName, InvoiceeNo_FontSize, InvoiceeNo_FontBold, InvoiceeNo_Top, InvoiceeNo_Left, Customer_Left, YearFontSize, YearTop, YearLeft, CreateUser) VALUES "

    ''' <summary>Two layouts: CL00000001 (甲) and CL00000002 (乙, the last).</summary>
    Private Sub TwoLayouts()
        ' Login comes first, then both tables are wiped, so each test starts from only these two
        ' layouts and with no user rights; the delete test grants its right afterwards.
        StandIn.Login()
        StandIn.Exec("DELETE FROM D032_InvoicePrintSet; DELETE FROM UserRights")
        ' Row 乙 carries the values the opening test checks: fonts 14 bold and 12, InvoiceeNo_Top
        ' 20, InvoiceeNo_Left 40, paper 10 and 5.
        StandIn.Exec(Cols & "('CL00000001', '甲', 0, 0, 'DejaVu Sans', 10, 0, 10, 10, 0, 9, 10, 10, 'a'), " &
                            "('CL00000002', '乙', 10, 5, 'DejaVu Sans', 14, 1, 20, 40, 0, 12, 30, 60, 'a')")
    End Sub

    ''' <summary>
    ''' Shows a new form and drives it; one left adding or editing is cancelled before it closes
    ''' (under Mono a box raised while a form closes is not answered).
    ''' </summary>
    Private Sub Open(drive As Action(Of F127_電子發票列印設定))
        Ui.ShowModal(New F127_電子發票列印設定, Sub(f)
                                              Dim g = CType(f, F127_電子發票列印設定)
                                              Try
                                                  drive(g)
                                              Finally
                                                  ' Finally runs even when an assertion inside drive
                                                  ' throws. It is skipped once the form is disposed or
                                                  ' MyTableStatus is "0", the state the tests see
                                                  ' after a save, cancel or plain browsing.
                                                  If Not g.IsDisposed AndAlso g.MyTableStatus <> "0" Then Press(g, "bnCancel")
                                              End Try
                                          End Sub)
    End Sub

    Private Sub Press(f As F127_電子發票列印設定, name As String)
        ' Navigator buttons are found by item name, so a renamed item in the form breaks every
        ' test that presses it.
        f.BindingNavigator1.Items(name).PerformClick()
        Ui.Pump()
    End Sub

    ''' <summary>Answers the next font or file dialog: the file name typed when given, then OK/Open.</summary>
    Private Sub AnswerDialog(Optional fileName As String = Nothing)
        ' The dialog is modal and blocks the click that opens it, so this polling timer must be
        ' armed before that click, as at the AnswerDialog/Button6 and AnswerDialog/Button2 pairs.
        Dim w As New Timer With {.Interval = 100}
        AddHandler w.Tick, Sub()
                               ' ToArray takes a snapshot, because clicking OK or Open closes the
                               ' dialog and changes Application.OpenForms while it is being
                               ' walked.
                               For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm").ToArray()
                                   ' Stopping at the first dialog found keeps the timer from also
                                   ' answering a later, unrelated box.
                                   w.Stop()
                                   ' The file name goes into the first combo box whose text is
                                   ' still empty, which the file dialog's name box is on opening.
                                   If fileName IsNot Nothing Then d.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = fileName
                                   ' OK answers the font dialog and Open the file dialog, so one
                                   ' helper serves both.
                                   d.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK" OrElse b.Text = "Open").PerformClick()
                               Next
                           End Sub
        w.Start()
    End Sub

    Private Function Row(no As String) As DataRow
        Dim t = StandIn.Rows("SELECT * FROM D032_InvoicePrintSet WHERE CheckSetNo = '" & no & "'")
        ' Nothing for a missing number lets the delete and refusal tests assert absence directly.
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0))
    End Function

    <Fact>
    Public Sub Opening_lists_the_layouts_and_shows_the_last_in_its_fonts_and_places()
        TwoLayouts()
        Open(Sub(f)
                 Assert.Equal(2, f.dgListGrid.Rows.Count)
                 Assert.Equal("CL00000002", f.txtID.Text)
                 Assert.Equal("乙", f.TextBank.Text)
                 Assert.Equal(14, f.LabTitle.Font.Size)
                 Assert.True(f.LabTitle.Font.Bold)
                 ' 113.4 and 56.7 become 113 and 57, so the conversion rounds to the nearest pixel
                 ' rather than truncating.
                 Assert.Equal(New Point(113, 57), f.LabTitle.Location)  ' 40 and 20 / 20 × 56.7
                 Assert.Equal(12, f.LabDay.Font.Size)
                 ' The paper offsets 10 and 5 reach the preview picture as pixels with no unit
                 ' conversion.
                 Assert.Equal(New Point(10, 5), f.picSrc2.Location)
                 Assert.False(f.GroupBox1.Bounds.IntersectsWith(f.GroupBox4.Bounds))  ' 發票號碼 clear of 日期
             End Sub)
    End Sub

    <Fact>
    Public Sub Adding_a_layout_saves_it_under_the_next_CL_number()
        TwoLayouts()
        Open(Sub(f)
                 Press(f, "bnAddNew")
                 Assert.Equal("", f.TextBank.Text)
                 f.TextBank.Text = "丙"
                 f.TextPaper_Left.Text = "12"
                 f.TextTitleTop.Text = "30"
                 ' The font is preset on the dialog, so answering OK hands back DejaVu Sans 16
                 ' bold unchanged.
                 f.FontDialog1.Font = New Font("DejaVu Sans", 16, FontStyle.Bold)
                 AnswerDialog()
                 f.Button6.PerformClick()  ' 地址 字體
                 ' The chosen font is written as name, size and a "1"/"0" bold flag into the
                 ' TextAmount boxes; after the save it appears in the Address_ font columns
                 ' checked below.
                 Assert.Equal({"DejaVu Sans", "16", "1"}, {f.TextAmountFontName.Text, f.TextAmountFontSize.Text, f.TextAmountFontBold.Text})
                 Assert.Equal(16, f.LabAmount.Font.Size)
                 Assert.True(f.LabAmount.Font.Bold)
                 Press(f, "bnSave")
                 ' After CL00000001 and CL00000002 the new layout gets CL00000003, keeping the
                 ' eight-digit zero padding.
                 Assert.Equal("CL00000003", f.txtID.Text)
                 Assert.Equal("0", f.MyTableStatus)
                 Assert.Equal(3, f.dgListGrid.Rows.Count)
             End Sub)
        Dim r = Row("CL00000003")
        ' CStr turns every column into a string, so text, integer and flag columns compare in one
        ' array; CreateUser is the logged-in user, not the seeded 'a'.
        Assert.Equal({"丙", "12", "30", "DejaVu Sans", "16", "1", "tester"},
                     {r("Bank"), CInt(r("Paper_Left")), CInt(r("InvoiceeNo_Top")), r("Address_FontName"), r("Address_FontSize"), r("Address_FontBold"), r("CreateUser")}.Select(Function(v) CStr(v)))
    End Sub

    <Fact>
    Public Sub Edit_saves_and_cancel_restores()
        TwoLayouts()
        Open(Sub(f)
                 Press(f, "bnEdit")
                 f.TextBank.Text = "改"
                 Press(f, "bnSave")
                 Press(f, "bnEdit")
                 f.TextBank.Text = "不要"
                 f.TextTitleTop.Text = "99"
                 ' Cancel after a second edit must restore the values as last saved: 改 and
                 ' InvoiceeNo_Top 20, not 不要 and 99.
                 Press(f, "bnCancel")
                 Assert.Equal("0", f.MyTableStatus)
                 Assert.Equal("改", f.TextBank.Text)
                 Assert.Equal("20", f.TextTitleTop.Text)
             End Sub)
        ' A save by the test user writes ModifyUser and leaves CreateUser as seeded.
        Assert.Equal({"改", "tester", "a"}, {Row("CL00000002")("Bank"), Row("CL00000002")("ModifyUser"), Row("CL00000002")("CreateUser")})
    End Sub

    <Fact>
    Public Sub Delete_asks_and_removes_the_layout()
        TwoLayouts()
        ' Without this right the delete would not go ahead, since TwoLayouts empties UserRights.
        StandIn.Exec("INSERT INTO UserRights (UserName, ProgramName, RightName) VALUES ('tester', '電子發票列印設定', '刪除')")
        Open(Sub(f)
                 ' The answer is queued before the press because the confirmation box is modal.
                 Ui.Answer(DialogResult.Yes)
                 Press(f, "bnDelete")
                 Assert.Contains("確定刪除這筆資料嗎", Ui.Texts)
                 ' The shown layout, the last one (CL00000002), is removed and the list drops to
                 ' one row.
                 Assert.Equal(1, f.dgListGrid.Rows.Count)
             End Sub)
        Assert.Null(Row("CL00000002"))
        Assert.NotNull(Row("CL00000001"))
    End Sub

    <Fact>
    Public Sub Moving_through_the_layouts_and_opening_a_typed_number()
        TwoLayouts()
        StandIn.Exec(Cols & "('CL00000003', '丙', 0, 0, 'DejaVu Sans', 10, 0, 0, 0, 0, 9, 0, 0, 'a')")
        Open(Sub(f)
                 Dim seen As New List(Of String)
                 For Each b In {"bnMoveFirst", "bnMoveNext", "bnMoveNext", "bnMovePrevious", "bnMoveLast"}
                     Press(f, b)
                     seen.Add(f.txtID.Text)
                 Next
                 ' Next stops at CL00000003 and Previous steps back from it, so each press moves
                 ' exactly one record in number order.
                 Assert.Equal({"CL00000001", "CL00000002", "CL00000003", "CL00000002", "CL00000003"}, seen)
                 f.bnPosition.Text = "CL00000001"
                 ' OnKeyPress is protected, so reflection raises Enter (13) on the position box to
                 ' open the typed number.
                 Dim onKey = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                 onKey.Invoke(f.bnPosition.TextBox, {New KeyPressEventArgs(ChrW(13))})
                 Assert.Equal("甲", f.TextBank.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub The_list_sorts_refreshes_shows_and_hides_and_exit_asks()
        TwoLayouts()
        Open(Sub(f)
                 Press(f, "bnList")
                 Assert.True(f.TabControl1.Visible)
                 ' Sorting by bank puts 乙 (CL00000002) ahead of 甲; sorting by number puts
                 ' CL00000001 back on top.
                 f.CombSort.SelectedItem = "銀行名稱"
                 Ui.Pump()
                 Assert.Equal("CL00000002", f.dgListGrid.Rows(0).Cells(0).Value)
                 f.CombSort.SelectedItem = "單據編號"
                 Ui.Pump()
                 Assert.Equal("CL00000001", f.dgListGrid.Rows(0).Cells(0).Value)
                 StandIn.Exec(Cols & "('CL00000003', '丙', 0, 0, 'DejaVu Sans', 10, 0, 0, 0, 0, 9, 0, 0, 'a')")
                 ' The row was inserted behind the form's back; Button1 reloads, so the list grows
                 ' to three.
                 f.Button1.PerformClick()
                 Assert.Equal(3, f.dgListGrid.Rows.Count)
                 Press(f, "bnList")
                 Assert.False(f.TabControl1.Visible)
                 ' Two answers for two exits: No keeps the form open, Yes closes it, and the
                 ' question is asked both times.
                 Ui.Answer(DialogResult.No, DialogResult.Yes)
                 Press(f, "bnExit")
                 Assert.True(f.Visible)
                 Press(f, "bnExit")
                 Assert.False(f.Visible)
                 Assert.Equal({"離開嗎", "離開嗎"}, Ui.Texts)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_picture_is_read_into_the_preview_and_cleared()
        TwoLayouts()
        ' A real 400×200 PNG is written so the file dialog has something to open and the width can
        ' be checked.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "f127-invoice.png")
        Using b As New Bitmap(400, 200)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Open(Sub(f)
                 Press(f, "bnEdit")
                 AnswerDialog(file)
                 f.Button2.PerformClick()  ' 讀圖
                 Assert.Equal(400, f.imgView2.Image.Width)
                 Assert.True(f.imgView2.Visible)
                 ' Clearing empties the stored picture and hides the preview.
                 f.Button3.PerformClick()  ' 刪圖
                 Assert.Null(f.picSrc2.Image)
                 Assert.False(f.imgView2.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub Typing_is_refused_unless_adding_or_editing()
        TwoLayouts()
        Dim onKey = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' A handler that refuses a key replaces KeyChar with ChrW(0), so the returned character
        ' shows whether the box accepted "7".
        Dim typed = Function(c As Control) As Char
                        Dim e As New KeyPressEventArgs("7"c)
                        onKey.Invoke(c, {e})
                        Return e.KeyChar
                    End Function
        Open(Sub(f)
                 ' Text, numeric, number and font boxes are mixed so the refusal is checked across
                 ' every kind of field.
                 Dim boxes As Control() = {f.TextBank, f.TextPaper_Left, f.TextPaper_Top, f.TextPaper_Distance, f.txtID, f.TextTitleFontName, f.TextAmountFontSize, f.TextYearFontBold}
                 Assert.All(boxes, Sub(c) Assert.Equal(ChrW(0), typed(c)))
                 Press(f, "bnEdit")
                 Assert.All(boxes, Sub(c) Assert.Equal("7"c, typed(c)))
             End Sub)
    End Sub

    <Fact>
    Public Sub Closing_keeps_the_splitter_and_the_sort_for_the_next_start()
        TwoLayouts()
        Open(Sub(f)
                 Press(f, "bnList")
                 f.SplitContainer1.SplitterDistance = 300
                 f.CombSort.SelectedItem = "銀行名稱"
                 ' The form is closed from inside the drive so the splitter and sort are stored
                 ' before the second Open reads them.
                 f.Close()
             End Sub)
        Open(Sub(f)
                 Assert.Equal(300, f.SplitContainer1.SplitterDistance)
                 Assert.Equal("銀行名稱", f.CombSort.Text)
                 ' The sort is set back to number order so the kept setting does not carry into
                 ' later tests.
                 f.CombSort.SelectedItem = "單據編號"
             End Sub)
    End Sub

    ''' <summary>
    ''' A position is kept in the unit the layout stores, shown at value / 20 × 56.7 pixels;
    ''' dragging a label stores pixels × 20 / 56.7 (whole units once saved), left of or above the
    ''' preview 0; a 0 leaves the label where it stands.
    ''' </summary>
    <Fact>
    Public Sub Positions_convert_between_stored_units_and_preview_pixels()
        TwoLayouts()
        ' Mouse handlers are protected too, so reflection raises them with the left button at
        ' label-relative x, y.
        Dim raise = Sub(c As Control, name As String, x As Integer, y As Integer)
                        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                    End Sub
        Open(Sub(f)
                 Assert.Equal(New Point(113, 57), f.LabTitle.Location)
                 Dim before = f.LabCapitalization.Location  ' Customer_Left 0, Top 0
                 Press(f, "bnMoveFirst")
                 ' Row 甲 stores 10 and 10: 10 / 20 × 56.7 = 28.35, shown at 28.
                 Assert.Equal(New Point(28, 28), f.LabTitle.Location)  ' 10 / 20 × 56.7 = 28.35
                 ' Customer_Left and its top are 0 in both rows, so the label stays where it was.
                 Assert.Equal(before, f.LabCapitalization.Location)
                 Press(f, "bnEdit")
                 Dim l = f.LabCapitalization
                 raise(l, "OnMouseDown", 5, 5)
                 ' Offsets are measured from the press point (5, 5), so the label is aimed at left
                 ' 100 and top −10; the top lies above the preview and is stored as 0.
                 raise(l, "OnMouseMove", 5 + 100 - l.Left, 5 - 10 - l.Top)
                 raise(l, "OnMouseUp", 5 + 100 - l.Left, 5 - 10 - l.Top)
                 ' 100 × 20 / 56.7 = 35.273…, checked to three places.
                 Assert.Equal(100 * 20 / 56.7, CDbl(f.TextCapitalizationLeft.Value), 3)
                 Assert.Equal(0D, f.TextCapitalizationTop.Value)
                 Assert.Equal(100, l.Left)
                 Press(f, "bnSave")
             End Sub)
        ' Once saved the position is kept in whole units: 35.
        Assert.Equal(35D, CDec(Row("CL00000001")("Customer_Left")))
    End Sub

    <Fact>
    Public Sub Saving_a_number_another_row_holds_is_refused()
        TwoLayouts()
        Open(Sub(f)
                 Press(f, "bnEdit")
                 ' Meanwhile CL00000002 is deleted and saved again elsewhere: another row (Tsn).
                 StandIn.Exec(Cols & "('CL00000003', '丙', 0, 0, 'DejaVu Sans', 10, 0, 0, 0, 0, 9, 0, 0, 'a')")
                 StandIn.Exec("DELETE FROM D032_InvoicePrintSet WHERE CheckSetNo = 'CL00000002'")
                 StandIn.Exec(Cols & "('CL00000002', '別處', 0, 0, 'DejaVu Sans', 10, 0, 0, 0, 0, 9, 0, 0, 'b')")
                 f.TextBank.Text = "改"
                 Press(f, "bnSave")
                 ' The save is refused with 編號重複, because the number now belongs to a different
                 ' row.
                 Assert.Equal({"編號重複"}, Ui.Texts)
                 ' Status "2" means the form is still editing, so the Finally in Open cancels it.
                 Assert.Equal("2", f.MyTableStatus)
             End Sub)
        ' The other row's 別處 survives, and the edited 改 is not written.
        Assert.Equal("別處", Row("CL00000002")("Bank"))
    End Sub
End Class
