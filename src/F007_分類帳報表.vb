''' <summary>
''' Builds a general-ledger report for a date range and passes it to the report form. When run, the
''' form's date pickers and combo boxes supply the range, subject code and account code to the
''' ledger routine. That routine reads each accounting subject whose ControlSubject is 0 and
''' computes the balance it carries in before the start date. It then reads that subject's voucher
''' lines in the range and appends opening, entry and total rows to an in-memory table with a
''' running balance. A count of subjects sets the progress bar's range before the loop, and the
''' finished table goes to Frm_DeliveryReport2.
''' </summary>
Public Class F007_分類帳報表

    Private Sub F007_分類帳報表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The start date defaults to the first day of the current month: the "yyyy/MM/" prefix
        ' plus "01" forms a string that is converted to a Date on assignment.
        DateTimePicker1.Value = Format(Now, "yyyy/MM/") + "01"
        DateTimePicker2.Value = Now
        Me.Label7.Text = "分類帳(不含金額為零)"
        ToolTip1.SetToolTip(ComboBox1, "不指定科目代號的話，查詢全部科目。")
    End Sub

    ''' <summary>
    ''' The dates are passed as "yyyy/MM/dd" strings and converted back to Date by the 列印分類帳
    ''' parameters. ComboBox1 supplies the subject code and ComboBox2 the account code, which also
    ''' appears on the report heading.
    ''' </summary>
    Public Overrides Sub 執行()
        列印分類帳(Format(Me.DateTimePicker1.Value, "yyyy/MM/dd"), Format(Me.DateTimePicker2.Value, "yyyy/MM/dd"), Me.ComboBox1.Text, Me.ComboBox2.Text)
    End Sub

    ''' <summary>
    ''' Builds the ledger table for D1 to D2 and hands it to the report form. SubNo is the subject
    ''' code text, which may carry a name after a hyphen; AccID is the account code. The table holds
    ''' one opening row per subject code, then one row per voucher entry with a running balance,
    ''' and a total row after each account's entries.
    ''' </summary>
    Public Sub 列印分類帳(ByVal D1 As Date, ByVal D2 As Date, ByVal SubNo As String, ByVal AccID As String)
        Dim TotalBorrow As Double, TotalLender As Double
        Dim LBorrow As Double, LLender As Double, LLenderSum As Double
        Dim STR1 As String = ""
        Dim SQLSearch As String
        Dim BorrowStr As String
        Dim ItemNo As Integer
        '計算起始年月
        Dim BeginYear As String
        Dim HasEntries As Boolean
        Dim SubjectCoden, TSQL As String
        Dim DateAbove As Date
        Dim DateBelow As Date
        Dim SubNoSql, AccIDSql As String
        Label6.Visible = True
        ' AccIDSql adds the account filter only when an account code is given; the @AccNo value is
        ' bound for each detail query inside the loop.
        If AccID = "" Then AccIDSql = "" Else AccIDSql = " AND (AccNo =@AccNo)"
        If SubNo = "" Then SubNoSql = "" Else SubNoSql = " AND ( SubjectCode ='" & SubNo & "') "
        ItemNo = 0
        Try
            Label6.Visible = True
            '計算起算年度
            BeginYear = 取得查詢起始年度(Val(Format(D1, "yyyy")))
            ' BeginYear is a String, so this comparison with 0 and the later BeginYear - 1 rely on
            ' VB converting it to a number. When the lookup yields 0, the lower bound falls back
            ' to a fixed early date so the carried-in sum is not cut off.
            If BeginYear = 0 Then
                '把找不到的情況予以排除，令其設定為開業超早的時間，讓他不受限制．．．
                DateBelow = "1999/01/01"
            Else
                DateBelow = BeginYear + "/01/01"
            End If

            ' The carried-in balance runs from DateBelow to the day before D1, so entries dated on
            ' D1 are counted only once, in the detail rows.
            DateAbove = 取得前一天(D1)
            Dim APJDT As New DataTable("會計傳票")
            ' ItemNo must be unique and non-null. Every row takes the next value of one shared
            ' counter, so the numbers stay unique, although they skip where a total row is built
            ' but not added.
            Dim PkColumn As DataColumn = APJDT.Columns.Add("ItemNo", Type.GetType("System.String"))
            PkColumn.AllowDBNull = False
            PkColumn.Unique = True
            APJDT.Columns.Add("SubpoenaNo", Type.GetType("System.String"))
            APJDT.Columns.Add("SubpoenaDate", Type.GetType("System.String"))
            APJDT.Columns.Add("SubpoenaType", Type.GetType("System.String"))
            APJDT.Columns.Add("AccountandUser", Type.GetType("System.String"))
            APJDT.Columns.Add("Explain1", Type.GetType("System.String"))
            APJDT.Columns.Add("AccNo", Type.GetType("System.String"))
            APJDT.Columns.Add("SubjectCode", Type.GetType("System.String"))
            APJDT.Columns.Add("SubjectName", Type.GetType("System.String"))
            APJDT.Columns.Add("Borrow1", Type.GetType("System.String"))
            APJDT.Columns.Add("Borrow2", Type.GetType("System.String"))
            APJDT.Columns.Add("Amount1", Type.GetType("System.Double"))
            APJDT.Columns.Add("Amount2", Type.GetType("System.Double"))
            ' T餘額 holds the running balance on opening and entry rows, and the net movement on
            ' total rows.
            APJDT.Columns.Add("T餘額", Type.GetType("System.Double"))
            APJDT.Columns.Add("Explain", Type.GetType("System.String"))
            ' The bar's maximum is the count from 取得總筆數, while the loop below advances the bar
            ' once for each subject it reads.
            Me.ProgressBar1.Maximum = 取得總筆數()
            Me.ProgressBar1.Visible = True
            If SubNo <> "" Then
                ' Only the part before the first hyphen is used, so "1101-現金" gives "1101". That
                ' code is then matched as a prefix, so "1101%" also picks up longer codes that
                ' start with 1101.
                If InStr(SubNo, "-") = 0 Then
                    STR1 = Trim(SubNo)
                Else
                    STR1 = Trim(Microsoft.VisualBasic.Left(SubNo, InStr(SubNo, "-") - 1))
                End If
            End If
            If STR1 = "" Then
                SQLSearch = "Select D001_AccountingSubject.* " & _
                " From D001_AccountingSubject " & _
                            "Where ControlSubject = 0 Order By D001_AccountingSubject.AccountCode"
            Else
                SQLSearch = "Select D001_AccountingSubject.* " & _
                " From D001_AccountingSubject Where ControlSubject = 0 AND " & _
  "(D001_AccountingSubject.AccountCode Like @AccountCode ) Order By D001_AccountingSubject.AccountCode"
            End If
            ' Rows are read and added to the table only on this SqlClient path.
            If SqlVerFlag Then
                Dim SqlMDIN As Object = New SqlClient.SqlConnection(PrivomexSourceString)
                SqlMDIN.Open()
                Dim SqlMDCom As Object = New SqlClient.SqlCommand(SQLSearch, SqlMDIN)
                SqlMDCom.Parameters.AddWithValue("@AccountCode", STR1 & "%")
                SqlMDCom.ExecuteNonQuery()
                Dim SqlMDRea As SqlClient.SqlDataReader = SqlMDCom.ExecuteReader
                Dim I As Long = 0
                ' Each subject row drives one detail query on its own connection while this outer
                ' reader stays open.
                Do While SqlMDRea.Read()
                    I = I + 1
                    ProgressBar1.Value = I
                    Label5.Text = SqlMDRea.Item("AccountCode") & " -- " & SqlMDRea.Item("AccountTitle")
                    ' DoEvents lets Label5 and the progress bar repaint during the long loop.
                    System.Windows.Forms.Application.DoEvents()
                    TotalBorrow = 0
                    TotalLender = 0
                    ' Opening balance for this account: its own side less the other side.
                    ' LendingType True means a debit-normal account ("借"), otherwise credit-normal ("貸").
                    LLender = 取得科目合計(IIf(SqlMDRea.Item("LendingType") = True, "借", "貸"), NoNull(SqlMDRea.Item("AccountCode")), DateBelow, DateAbove, BeginYear - 1)
                    ' Example: a debit-normal subject with 5000 debited and 3000 credited in the
                    ' carried-in window starts with LLender at 2000; a credit-normal subject with
                    ' the same figures starts at -2000.
                    LLender -= 取得科目合計(IIf(SqlMDRea.Item("LendingType") = True, "貸", "借"), NoNull(SqlMDRea.Item("AccountCode")), DateBelow, DateAbove, BeginYear - 1)
                    ' The subject code is matched as a prefix, so lines posted to longer codes
                    ' under this subject are included as well.
                    BorrowStr = " And (D004_Subpoena_Details.SubjectCode like  @SubjectCode ) "
                    ' SubpoenaDate is compared with D1 and D2 as yyyyMMdd numbers. Ordering by
                    ' SubjectCode first keeps each code's lines together, which the opening-row
                    ' check at each change of SubjectCode depends on.
                    TSQL = "Select D004_Subpoena_Details.Explain AS Explain1,D004_Subpoena_Main.*,D004_Subpoena_Details.* " & _
                    "From D004_Subpoena_Main,D004_Subpoena_Details Where  " & _
                    " (D004_Subpoena_Main.SubpoenaDate >= " & Format(D1, "yyyyMMdd") & " ) And " & _
                    " (D004_Subpoena_Main.SubpoenaDate <=" & Format(D2, "yyyyMMdd") & " ) " & _
                            BorrowStr & AccIDSql & _
                            " And (D004_Subpoena_Main.SubpoenaNo=D004_Subpoena_Details.SubpoenaNo)  Order By D004_Subpoena_Details.SubjectCode" & _
                            ",SubpoenaDate,D004_Subpoena_Main.SubpoenaNo,ItemNo,D004_Subpoena_Details.Explain,Borrow"
                    ' The connection is disposed in the Finally below, so each subject's
                    ' connection is released even if its query fails.
                    Dim SqlCin As Object = New SqlClient.SqlConnection(PrivomexSourceString)
                    Try
                        SqlCin.Open()
                        Dim SqlCom As Object = New SqlClient.SqlCommand(TSQL, SqlCin)
                        SqlCom.Parameters.AddWithValue("@SubjectCode", NoNull(SqlMDRea.Item("AccountCode")) & "%")
                        If AccID <> "" Then SqlCom.Parameters.AddWithValue("@AccNo", AccID)
                        SqlCom.ExecuteNonQuery()
                        Dim SqlReaDR As SqlClient.SqlDataReader = SqlCom.ExecuteReader
                        SubjectCoden = ""
                        HasEntries = False
                        Do While SqlReaDR.Read
                            System.Windows.Forms.Application.DoEvents()
                            HasEntries = True
                            ' An opening row is inserted whenever SubjectCode changes. Its balance
                            ' is the current LLender, so a second code under the same prefix
                            ' carries on from the running balance left by the previous code rather
                            ' than getting its own opening figure.
                            If SubjectCoden <> NoNull(SqlReaDR.Item("SubjectCode")) Then
                                SubjectCoden = NoNull(SqlReaDR.Item("SubjectCode"))
                                Dim rowx As DataRow = APJDT.NewRow
                                Dim rowy As DataRow = APJDT.NewRow
                                ItemNo = ItemNo + 1
                                rowx("ItemNo") = ItemNo
                                rowx("SubjectCode") = NoNull(SqlReaDR.Item("SubjectCode"))
                                rowx("SubjectName") = NoNull(SqlReaDR.Item("SubjectName"))
                                rowx("Explain1") = "期初"
                                rowx("T餘額") = LLender
                                LBorrow += TotalBorrow
                                LLenderSum += TotalLender
                                APJDT.Rows.Add(rowx)
                            End If
                            Dim row As DataRow = APJDT.NewRow
                            Dim row2 As DataRow = APJDT.NewRow
                            ItemNo = ItemNo + 1
                            row("ItemNo") = ItemNo
                            row("SubpoenaDate") = NoNull(SqlReaDR.Item("SubpoenaDate"))
                            row("SubpoenaNo") = NoNull(SqlReaDR.Item("SubpoenaNo"))
                            row("SubjectCode") = NoNull(SqlReaDR.Item("SubjectCode"))
                            row("SubjectName") = NoNull(SqlReaDR.Item("SubjectName"))
                            ' For a debit-normal subject, debits raise the balance and credits
                            ' lower it; the Else branch reverses this. Example: an opening of 1000
                            ' becomes 1200 after a debit of 200, then 1150 after a credit of 50.
                            If SqlMDRea.Item("LendingType") = True Then
                                ' A line whose Borrow value matches neither case still gets a row,
                                ' but with no amount or balance, and it does not move the totals.
                                Select Case SqlReaDR.Item("Borrow")
                                    Case "借", "借"
                                        row("Borrow1") = NoNull(SqlReaDR.Item("Borrow"))
                                        row("Amount1") = Val(NoNull(SqlReaDR.Item("Amount")))
                                        LLender += Val(NoNull(SqlReaDR.Item("Amount")))
                                        row("T餘額") = LLender
                                        TotalBorrow += Val(NoNull(SqlReaDR.Item("Amount")))
                                    Case "貸", ChrW(&HF156)
                                        row("Borrow2") = NoNull(SqlReaDR.Item("Borrow"))
                                        row("Amount2") = Val(NoNull(SqlReaDR.Item("Amount")))
                                        LLender -= Val(NoNull(SqlReaDR.Item("Amount")))
                                        row("T餘額") = LLender
                                        TotalLender += Val(NoNull(SqlReaDR.Item("Amount")))
                                End Select
                            Else
                                ' For a credit-normal subject, credits add to the balance and
                                ' debits subtract from it.
                                Select Case SqlReaDR.Item("Borrow")
                                    Case "借", "借"
                                        row("Borrow1") = NoNull(SqlReaDR.Item("Borrow"))
                                        row("Amount1") = Val(NoNull(SqlReaDR.Item("Amount")))
                                        LLender -= Val(NoNull(SqlReaDR.Item("Amount")))
                                        row("T餘額") = LLender
                                        TotalBorrow += Val(NoNull(SqlReaDR.Item("Amount")))
                                    Case "貸", ChrW(&HF156)
                                        row("Borrow2") = NoNull(SqlReaDR.Item("Borrow"))
                                        row("Amount2") = Val(NoNull(SqlReaDR.Item("Amount")))
                                        LLender += Val(NoNull(SqlReaDR.Item("Amount")))
                                        row("T餘額") = LLender
                                        TotalLender += Val(NoNull(SqlReaDR.Item("Amount")))
                                End Select
                            End If
                            row("Explain1") = NoNull(SqlReaDR.Item("Explain1"))
                            APJDT.Rows.Add(row)
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' An account with no entries in the range still shows an opening row, but
                        ' only when its balance is not zero.
                        If Not HasEntries Then
                            If LLender <> 0 Then
                                SubjectCoden = NoNull(SqlMDRea.Item("AccountCode"))
                                Dim rowx As DataRow = APJDT.NewRow
                                Dim rowy As DataRow = APJDT.NewRow
                                ItemNo = ItemNo + 1
                                rowx("ItemNo") = ItemNo
                                rowx("SubjectCode") = NoNull(SqlMDRea.Item("AccountCode"))
                                ' SubjectName is taken from the subject table here because there
                                ' are no detail lines to read it from.
                                rowx("SubjectName") = SqlMDRea.Item("AccountTitle")
                                rowx("Explain1") = "期初"
                                rowx("T餘額") = LLender
                                APJDT.Rows.Add(rowx)
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                        Dim row3 As DataRow = APJDT.NewRow
                        Dim row4 As DataRow = APJDT.NewRow
                        ItemNo = ItemNo + 1
                        row3("ItemNo") = ItemNo
                        row3("Amount1") = TotalBorrow
                        row3("Amount2") = TotalLender
                        row3("Explain1") = "合計"
                        ' The total's balance is the net movement in the range on the subject's
                        ' normal side, not its closing balance. With debits of 200 and credits of
                        ' 50 on a debit-normal subject it is 150, while the last running balance
                        ' is 1150.
                        If SqlMDRea.Item("LendingType") = True Then
                            row3("T餘額") = TotalBorrow - TotalLender
                        Else
                            row3("T餘額") = TotalLender - TotalBorrow
                        End If
                        ' The total row follows the entries of an account that had any in the range.
                        If HasEntries Then APJDT.Rows.Add(row3)
                        LBorrow += TotalBorrow
                        LLenderSum += TotalLender
                        System.Windows.Forms.Application.DoEvents()
                        ' The totals are reset so the next subject starts from zero; its
                        ' carried-in balance is recomputed at the top of the loop.
                        TotalBorrow = 0
                        TotalLender = 0
                    Finally
                        If Not SqlCin Is Nothing Then CType(SqlCin, IDisposable).Dispose()
                    End Try
                Loop
                SqlMDIN.Close()
                If I = 0 Then
                    MsgBox("查無資料。")
                    Exit Sub
                End If
            End If
            Label6.Visible = False
            Label5.Text = "分析完畢: 正在啟動報表..."
            System.Windows.Forms.Application.DoEvents()
            ' The heading joins the two dates with " ~ " in their default string form; from here
            ' the report form handles display.
            Frm_DeliveryReport2.列印分類帳1(APJDT, D1 & " ~ " & D2, Me.ComboBox2.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number of subjects whose ControlSubject is not -1, read from the first column of
    ''' the first row. SqlVerFlag selects either SQL Server or an Access file as the source.
    ''' </summary>
    Function 取得總筆數() As Long
        Dim Sql As String, counts As Long
        Sql = "Select count(*) from D001_AccountingSubject Where ControlSubject <> -1 "
        If SqlVerFlag Then
            'SqlServer
            Dim SqlSin As Object = New SqlClient.SqlConnection(PrivomexSourceString)
            Try
                SqlSin.Open()
                Dim SqlReaDR As SqlClient.SqlDataReader
                Dim SqlCom As SqlClient.SqlCommand
                SqlCom = New SqlClient.SqlCommand(Sql, SqlSin)
                SqlCom.ExecuteNonQuery()
                SqlReaDR = SqlCom.ExecuteReader
                If SqlReaDR.Read Then
                    ' Val over NoNull turns the returned scalar into a number.
                    counts = Val(NoNull(SqlReaDR.Item(0)))
                    Return counts
                End If
                SqlCom = Nothing : SqlReaDR = Nothing
            Finally
                ' Dispose still runs after the Return above, because Finally runs whenever control
                ' leaves the Try.
                If Not SqlSin Is Nothing Then CType(SqlSin, IDisposable).Dispose()
            End Try
        Else
            'Access
            Dim acsBuilder As New System.Data.OleDb.OleDbConnectionStringBuilder
            ' The Jet OLE DB provider is used to open the Access database.
            acsBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
            ' For Access, PrivomexSourceString is used as the database file path, not as a
            ' connection string.
            acsBuilder.DataSource = PrivomexSourceString
            Dim AccSin As Object = New System.Data.OleDb.OleDbConnection(acsBuilder.ConnectionString)
            Try
                AccSin.Open()
                Dim AccReaDR As System.Data.OleDb.OleDbDataReader
                Dim AccCom As System.Data.OleDb.OleDbCommand
                AccCom = New System.Data.OleDb.OleDbCommand(Sql, AccSin)
                AccCom.ExecuteNonQuery()
                AccReaDR = AccCom.ExecuteReader
                If AccReaDR.Read Then
                    counts = Val(NoNull(AccReaDR.Item(0)))
                    Return counts
                End If
                AccCom = Nothing : AccReaDR = Nothing
            Finally
                If Not AccSin Is Nothing Then CType(AccSin, IDisposable).Dispose()
            End Try
        End If
        ' This line is reached only when the count query returns no row, leaving counts at 0.
        Return counts
    End Function

End Class
