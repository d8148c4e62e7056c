' Builds a profit-and-loss report for the date range picked on the form and hands it to a report
' form for printing. 損益計算2 fills one DataTable section by section: revenue (through 計算營業收入), cost,
' operating expenses, non-operating items and tax. Each section reads account codes with a given
' leading digit and asks 取得科目借貸加總 for a debit or credit figure per account. Each subtotal feeds
' the next running total, so the sections must run in this order. A single add_i counter numbers
' every row. The account queries only run when SqlVerFlag is set.
Option Explicit On

''' <summary>
''' Report form whose 執行 override starts the calculation. The form's fields are used only as inputs
''' (date pickers, combo boxes) and progress display.
''' </summary>
Public Class F008_損益表
    Sub New()
        MyBase.New()
        '這個呼叫是 Windows Form 設計工具所需的函式。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。
    End Sub

    ''' <summary>
    ''' Sets the default query range to the current year so far. It hides the subject-code combo
    ''' box, although 損益計算2 still reads its text.
    ''' </summary>
    Private Sub F008_損益表_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the text "<current year>/01/01" and lets CDate turn it into a Date, giving
        ' January 1 of this year at midnight.
        DateTimePicker1.Value = CDate(Format(Now(), "yyyy") + "/01/01")
        DateTimePicker2.Value = Now()
        Label1.Visible = False
        Me.Label2.Text = "查詢區間"
        Me.ComboBox1.Visible = False
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "不指定科目代號的話，查詢全部科目。")
    End Sub

    ''' <summary>
    ''' Dates are passed as "yyyy/MM/dd" strings, which VB converts into the Date parameters. The
    ''' time part is dropped, and D1 and D2 later appear in the report's range caption.
    ''' </summary>
    Overrides Sub 執行()
        損益計算2(Format(DateTimePicker1.Value, "yyyy/MM/dd"), Format(DateTimePicker2.Value, "yyyy/MM/dd"), Me.ComboBox1.Text, Me.ComboBox2.Text)
    End Sub

    ''' <summary>
    ''' Returns the number of accounting subjects with SubjectType 0 and ControlSubject 0. 損益計算2
    ''' uses it as the progress bar's Maximum. It supports both the SQL Server and Jet back ends.
    ''' </summary>
    Function 取得總筆數() As Long
        Dim strSQL As String, Node As SqlClient.SqlDataReader

        ' Count(*) always yields exactly one row, so the Return inside the read branch normally
        ' ends the method. If no row were read, the function would reach its end and return the
        ' Long default 0.
        strSQL = "Select Count(*) From D001_AccountingSubject Where (D001_AccountingSubject.SubjectType = 0 AND D001_AccountingSubject.ControlSubject = 0 )  "

        ' SqlVerFlag selects SQL Server; otherwise PrivomexSourceString is used as the Jet
        ' database file path.
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                Node = od.ExecuteReader()

                If Node.Read = True Then
                    ' NoNull and Val turn a NULL or non-numeric count into 0 rather than throwing.
                    Return Val(NoNull(Node.Item(0)))
                Else
                    od = Nothing
                    Node = Nothing
                End If
            End Using
        Else
            ' The connection string is assembled with a builder so that the Jet provider name and
            ' the file path are quoted correctly.
            Dim MyCn As New System.Data.OleDb.OleDbConnectionStringBuilder
            MyCn.Provider = "Microsoft.Jet.OLEDB.4.0"
            MyCn.DataSource = PrivomexSourceString
            Using Cn As New System.Data.OleDb.OleDbConnection(MyCn.ConnectionString)
                Cn.Open()
                Dim od As New System.Data.OleDb.OleDbCommand(strSQL, Cn)
                od.ExecuteNonQuery()
                Dim Node2 As System.Data.OleDb.OleDbDataReader = od.ExecuteReader
                If Node2.Read = True Then
                    Return Val(NoNull(Node2.Item(0)))
                Else
                    od = Nothing
                    Node2 = Nothing
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Produces the whole report. Each section adds one row per account with a nonzero amount, then
    ''' a summary row. In a summary row, Title2/TotalAmount2 hold the section subtotal and
    ''' Title3/TotalAmount3 hold the running result. SubNo and AccID are not read; the report
    ''' receives ComboBox2.Text directly.
    ''' </summary>
    Sub 損益計算2(ByVal D1 As Date, ByVal D2 As Date, ByVal SubNo As String, ByVal AccID As String)
        ' The range is kept in two forms. These 8-digit yyyyMMdd numbers compare in date order and
        ' go to 取得科目借貸加總, while the Date values below go to 取得科目合計.
        Dim ToDataD1 As Long = Val(Format(DateTimePicker1.Value, "yyyyMMdd"))
        Dim ToDataD2 As Long = Val(Format(DateTimePicker2.Value, "yyyyMMdd"))
        ' Assigning the formatted string to a Date strips the time of day, so the range runs from
        ' midnight to midnight.
        Dim 起始日 As Date = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        Dim 截止日 As Date = Format(DateTimePicker2.Value, "yyyy/MM/dd")

        ' Column layout expected by 列印損益表1. Amount1 takes debit-side figures, Amount2 credit-side
        ' figures, and Per_Cent a percentage of revenue.
        Dim 本期捐益表 As New DataTable("損益表")

        ' ItemNo is unique and non-null. Every Rows.Add therefore needs a fresh add_i value, or
        ' Rows.Add throws a ConstraintException.
        Dim Column01 As DataColumn = 本期捐益表.Columns.Add("ItemNo", Type.GetType("System.String"))
        Column01.AllowDBNull = False
        Column01.Unique = True

        本期捐益表.Columns.Add("AccNo", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Title2", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Title3", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Title", Type.GetType("System.String"))
        本期捐益表.Columns.Add("AccountNo", Type.GetType("System.String"))
        本期捐益表.Columns.Add("AccountTitel", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Borrow1", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Borrow2", Type.GetType("System.String"))
        本期捐益表.Columns.Add("Amount1", Type.GetType("System.Double"))
        本期捐益表.Columns.Add("Amount2", Type.GetType("System.Double"))
        本期捐益表.Columns.Add("T餘額", Type.GetType("System.Double"))
        本期捐益表.Columns.Add("Per_Cent", Type.GetType("System.Double"))

        本期捐益表.Columns.Add("TotalAmount", Type.GetType("System.Double"))
        本期捐益表.Columns.Add("TotalAmount2", Type.GetType("System.Double"))
        本期捐益表.Columns.Add("TotalAmount3", Type.GetType("System.Double"))

        本期捐益表.Columns.Add("Explain", Type.GetType("System.String"))
        Dim NewItem As DataRow = 本期捐益表.NewRow


        ' Row counter shared with 計算營業收入 by reference, so numbering carries on across sections
        ' instead of restarting.
        Dim add_i As Integer = 0
        ' Revenue base used as the denominator for most line percentages: credit total minus debit
        ' total of account class "4" for the period. For example, 1000 credit and 50 debit give
        ' 950.
        Dim Person銷貨收入 As Decimal = 取得科目合計("貸", "4", 起始日, 截止日, 0) - 取得科目合計("借", "4", 起始日, 截止日, 0)
        ' Progress is sized from the subject count. Each loop below raises ProgressBar1.Value by
        ' one per account read.
        ProgressBar1.Maximum = 取得總筆數()
        ProgressBar1.Visible = True
        Dim SubCode As String = Me.ComboBox1.Text
        Dim SubjectReader As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim i As Integer
        If SubCode = "" Then
            strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where ControlSubject = 0 Order By D001_AccountingSubject.AccountCode"
        Else

            strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where ControlSubject = 0 AND (D001_AccountingSubject.AccountCode Like '" + SubCode + "%' ) Order By D001_AccountingSubject.AccountCode"
        End If

        ' Runs first so that the revenue rows get the lowest ItemNo values. It returns net
        ' revenue, which later sections subtract from.
        Dim 營業收入淨額 As Decimal = 計算營業收入(本期捐益表, ToDataD1, ToDataD2, Person銷貨收入, add_i)
        ' Net cost of class "5" taken as debit minus credit. The report's own cost figure is
        ' 當期營業毛損, built from the per-account loops below.
        Dim 本期營業成本 As Decimal = 取得科目合計("借", "5", 起始日, 截止日, 0) - 取得科目合計("貸", "5", 起始日, 截止日, 0)
        ' Cost accounts with LendingType -1 are summed on the debit (借) side into Amount5 and
        ' shown in Amount1.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '5%' ) AND (D001_AccountingSubject.LendingType=-1 ) And (D001_AccountingSubject.ControlSubject=0 )  Order By D001_AccountingSubject.AccountCode"
        Dim SumValue As Decimal
        Dim Amount5 As Decimal = 0
        Dim Borrow As Decimal
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                ' With SqlVerFlag false, none of the report loops run. The sums stay 0, and only
                ' the summary rows are added.
                Do While SubjectReader.Read
                    i += 1
                    ' DoEvents keeps the form repainting during the long per-account loop. It also
                    ' lets other UI events run while the report is half built.
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("借", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Amount5 = Decimal.Add(Amount5, SumValue)


                    ' Accounts with a zero amount still count toward the section total but get no
                    ' detail row.
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "02 營業成本"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount1") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If

        ' Cost accounts with LendingType 0 are summed on the credit (貸) side into Borrow and shown
        ' in Amount2. The "  : " prefix indents them under the debit rows.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '5%' ) AND (D001_AccountingSubject.LendingType=0 ) And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"
        Borrow = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("貸", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Borrow = Decimal.Add(Borrow, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "02 營業成本"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = "  : " + NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount2") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If


        ' Net cost is debit minus credit. For example, 600 debited and 20 credited give 580.
        Dim 當期營業毛損 As Decimal = Decimal.Subtract(Amount5, Borrow)

        ' Gross profit is net revenue minus net cost, e.g. 950 - 580 = 370, shown as
        ' 370 / 950 * 100 = 38.95 on the report.
        Dim 營業毛利 As Decimal = Decimal.Subtract(營業收入淨額, 當期營業毛損)
        NewItem = 本期捐益表.NewRow
        Dim CategoryRow2 As DataRow = 本期捐益表.NewRow
        add_i += 1
        NewItem("ItemNo") = add_i
        NewItem("Title") = "02 營業成本"
        NewItem("Title2") = "營業毛利"
        NewItem("TotalAmount2") = 營業毛利
        ' This percentage is taken against the revenue base from 取得科目合計, not against 營業收入淨額. The
        ' guard avoids Decimal.Divide throwing on a zero base.
        If Person銷貨收入 <> 0 Then
            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(營業毛利, Person銷貨收入), 100)), 2, 1)
        End If
        本期捐益表.Rows.Add(NewItem)

        Application.DoEvents()

        ' Operating expense accounts (class "6") with LendingType -1 are summed on the debit side.
        ' Each detail row also gets its share of the revenue base.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '6%' ) AND (D001_AccountingSubject.LendingType=-1 ) And (D001_AccountingSubject.ControlSubject=0 )  Order By D001_AccountingSubject.AccountCode"
        Amount5 = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("借", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Amount5 = Decimal.Add(Amount5, SumValue)

                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "03 營業費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount1") = SumValue
                        If Person銷貨收入 <> 0 Then
                            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(SumValue, Person銷貨收入), 100)), 2, 1)
                        End If
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If


        ' Class "6" accounts with LendingType 0 are summed on the credit side into Borrow and
        ' reduce the expense total.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '6%' ) AND (D001_AccountingSubject.LendingType=0 ) And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"
        Borrow = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("貸", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Borrow = Decimal.Add(Borrow, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "03 營業費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount2") = SumValue
                        If Person銷貨收入 <> 0 Then
                            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(SumValue, Person銷貨收入), 100)), 2, 1)
                        End If
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If


        ' Net operating expense is debit minus credit. For example, 260 - 10 = 250.
        Dim 當期營業費用 As Decimal = Decimal.Subtract(Amount5, Borrow)
        NewItem = 本期捐益表.NewRow
        Dim CategoryRow3 As DataRow = 本期捐益表.NewRow
        add_i += 1
        NewItem("ItemNo") = add_i
        NewItem("Title2") = "營業費用合計"
        NewItem("Title") = "03 營業費用"
        ' One row carries both the expense subtotal (Amount1, Amount2, TotalAmount2) and operating
        ' income (Title3, TotalAmount3).
        NewItem("Amount1") = Amount5
        NewItem("Amount2") = Borrow
        NewItem("TotalAmount2") = 當期營業費用
        ' Stores the absolute value, so the expense share is positive even when net revenue is
        ' negative. For example, 250 / 950 * 100 gives 26.32.
        If 營業收入淨額 <> 0 Then
            NewItem("Per_Cent") = System.Math.Abs(RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(當期營業費用, 營業收入淨額), 100)), 2, 1))
        End If

        ' Operating income is net revenue minus net cost minus net expense. For example, 950 - 580
        ' - 250 = 120.
        Dim 營業純益 As Decimal = Decimal.Subtract(Decimal.Subtract(營業收入淨額, 當期營業毛損), 當期營業費用)
        NewItem("Title3") = "營業純益"
        NewItem("TotalAmount3") = 營業純益
        ' When this holds, the expense percentage just stored is replaced. The shared row then
        ' shows operating income's share, 120 / 950 * 100 = 12.63. It keeps the expense share only
        ' when gross profit is zero.
        If 營業毛利 <> 0 And 營業收入淨額 <> 0 Then
            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(營業純益, 營業收入淨額), 100)), 2, 1)
        End If

        本期捐益表.Rows.Add(NewItem)

        ' Non-operating accounts (class "7") reverse the pattern. LendingType 0 is summed on the
        ' credit side as income into Amount5, and LendingType -1 on the debit side as expense into
        ' Borrow.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '7%' ) AND (D001_AccountingSubject.LendingType=0 ) And (D001_AccountingSubject.ControlSubject=0 )  Order By D001_AccountingSubject.AccountCode"
        Amount5 = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("貸", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Amount5 = Decimal.Add(Amount5, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "04 營業外收入與費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount2") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If


        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '7%' ) AND (D001_AccountingSubject.LendingType=-1 ) And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"
        Borrow = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("借", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Borrow = Decimal.Add(Borrow, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "04 營業外收入與費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount1") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If


        ' Net non-operating result is credit minus debit, so a positive value raises profit. For
        ' example, 40 income and 10 expense give +30.
        Dim 營業外收入與費用 As Decimal = Decimal.Subtract(Amount5, Borrow)
        NewItem = 本期捐益表.NewRow
        Dim CategoryRow4 As DataRow = 本期捐益表.NewRow
        add_i += 1
        NewItem("ItemNo") = add_i
        NewItem("Title") = "04 營業外收入與費用"
        NewItem("Title2") = "營業外收入費用合計"

        NewItem("TotalAmount2") = 營業外收入與費用
        ' Pre-tax income adds the non-operating result to operating income. For example, 120 + 30
        ' = 150, shown as 15.79 percent of 950.
        Dim 當期受益總計 As Decimal = Decimal.Add(Decimal.Subtract(Decimal.Subtract(營業收入淨額, 當期營業毛損), 當期營業費用), 營業外收入與費用)

        NewItem("Title3") = "稅前純益"
        NewItem("TotalAmount3") = 當期受益總計

        If 營業收入淨額 <> 0 Then
            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(當期受益總計, 營業收入淨額), 100)), 2, 1)
        End If

        本期捐益表.Rows.Add(NewItem)

        ' Tax accounts (class "8") with LendingType -1 are summed on the debit side into Borrow.
        ' The credit side below goes into Amount5.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '8%' ) AND (D001_AccountingSubject.LendingType=-1 ) And (D001_AccountingSubject.ControlSubject=0 )  Order By D001_AccountingSubject.AccountCode"
        Borrow = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("借", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Borrow = Decimal.Add(Borrow, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "05 所得稅費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount1") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If
        ' The query lives in its own SQL2 variable, but it follows the same credit-side pattern as
        ' the other LendingType 0 queries.
        Dim SQL2 As String = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '8%' ) AND (D001_AccountingSubject.LendingType=0 ) And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"
        Amount5 = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(SQL2, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    SumValue = 取得科目借貸加總("貸", NoNull(SubjectReader.Item("AccountCode")), ToDataD1, ToDataD2)
                    Amount5 = Decimal.Add(Amount5, SumValue)
                    If SumValue <> 0 Then
                        NewItem = 本期捐益表.NewRow
                        Dim CategoryRow As DataRow = 本期捐益表.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "05 所得稅費用"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount2") = SumValue
                        本期捐益表.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If

        ' Net tax expense is debit minus credit. For example, 35 - 5 = 30.
        Dim 所得稅費用 As Decimal = Decimal.Subtract(Borrow, Amount5)

        NewItem = 本期捐益表.NewRow
        Dim CategoryRow5 As DataRow = 本期捐益表.NewRow
        add_i += 1
        NewItem("ItemNo") = add_i
        NewItem("Title") = "05 所得稅費用"
        ' Amount1 and Amount2 here hold the raw debit and credit tax totals. The net amount is in
        ' TotalAmount2.
        NewItem("Amount1") = Borrow
        NewItem("Amount2") = Amount5
        NewItem("Title2") = "所得稅費用合計"
        NewItem("TotalAmount2") = 所得稅費用
        ' Both guards test the same condition, so this tax percentage is always replaced by the
        ' net-income percentage below. Only the latter reaches the report.
        If 營業收入淨額 <> 0 Then
            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(所得稅費用, 營業收入淨額), 100)), 2, 1)
        End If

        ' Net income is pre-tax income minus tax. For example, 150 - 30 = 120, shown as 120 / 950
        ' * 100 = 12.63.
        Dim 本期純益 As Decimal = Decimal.Subtract(Decimal.Add(Decimal.Subtract(Decimal.Subtract(營業收入淨額, 當期營業毛損), 當期營業費用), 營業外收入與費用), 所得稅費用)
        NewItem("Title3") = "本期純益"
        NewItem("TotalAmount3") = 本期純益
        If 營業收入淨額 <> 0 Then
            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(本期純益, 營業收入淨額), 100)), 2, 1)
        End If

        本期捐益表.Rows.Add(NewItem)

        Label6.Visible = False
        Label5.Text = "分析完畢: 正在啟動報表..."
        Application.DoEvents()

        ' Hands off the finished table with a caption built from D1 and D2 joined by " ~ ". The
        ' dates appear in VB's default Date-to-String form, not the picker format.
        Frm_DeliveryReport2.列印損益表1(本期捐益表, D1 & " ~ " & D2, Me.ComboBox2.Text)

    End Sub

    ''' <summary>
    ''' Adds the revenue detail rows and their summary row to workTable, and returns net revenue.
    ''' add_i is ByRef so that the caller's numbering continues after these rows. The local i counts
    ''' only this method's reads for the progress bar.
    ''' </summary>
    Function 計算營業收入(ByRef workTable As DataTable, ByVal DataStar As Long, ByVal DataEnd As Long, ByVal Person銷貨收入 As Decimal, ByRef add_i As Integer) As Decimal
        '' 銷貨收入/銷貨退回/銷貨折讓
        Dim strSQL As String = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '4%' ) AND (D001_AccountingSubject.LendingType=0 )  And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"

        Dim Borrow As Decimal
        Dim i As Integer
        Borrow = 0
        Dim SumValue As Decimal
        Dim SubjectReader As SqlClient.SqlDataReader
        ' Revenue accounts with LendingType 0 are summed on the credit side into Borrow. These are
        ' the income lines shown in Amount2.
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    ' Each account's figure is computed over the numeric yyyyMMdd range passed in
                    ' as DataStar and DataEnd.
                    SumValue = 取得科目借貸加總("貸", NoNull(SubjectReader.Item("AccountCode")), DataStar, DataEnd)
                    Borrow = Decimal.Add(Borrow, SumValue)
                    If SumValue <> 0 Then
                        Dim NewItem As DataRow = workTable.NewRow
                        Dim CategoryRow As DataRow = workTable.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "01 營業收入"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount2") = SumValue
                        If Person銷貨收入 <> 0 Then
                            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(SumValue, Person銷貨收入), 100)), 2, 1)
                        End If
                        workTable.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If

        ' Revenue accounts with LendingType -1 are summed on the debit side into Borrow2. These
        ' are deductions, shown in Amount1 with a "減: " prefix.
        strSQL = "Select D001_AccountingSubject.* From D001_AccountingSubject Where  ((D001_AccountingSubject.AccountCode) Like '4%' ) AND (D001_AccountingSubject.LendingType=-1 ) And (D001_AccountingSubject.ControlSubject=0 ) Order By D001_AccountingSubject.AccountCode"
        Dim Borrow2 As Decimal = 0
        If SqlVerFlag Then
            Using MyCn As New SqlClient.SqlConnection(PrivomexSourceString)
                MyCn.Open()
                Dim od As New SqlClient.SqlCommand(strSQL, MyCn)
                od.ExecuteNonQuery()
                SubjectReader = od.ExecuteReader
                Do While SubjectReader.Read
                    i += 1
                    ProgressBar1.Value = i : System.Windows.Forms.Application.DoEvents()
                    ' The code value is converted with ToString before NoNull here; the other
                    ' loops pass the raw field.
                    SumValue = 取得科目借貸加總("借", NoNull(SubjectReader.Item("AccountCode").ToString), DataStar, DataEnd)
                    Borrow2 = Decimal.Add(Borrow2, SumValue)
                    If SumValue <> 0 Then
                        Dim NewItem As DataRow = workTable.NewRow
                        Dim CategoryRow As DataRow = workTable.NewRow
                        add_i += 1
                        NewItem("ItemNo") = add_i
                        NewItem("Title") = "01 營業收入"
                        NewItem("AccountNo") = NoNull(SubjectReader.Item("AccountCode"))
                        NewItem("AccountTitel") = "減: " + NoNull(SubjectReader.Item("AccountTitle"))
                        NewItem("Amount1") = SumValue
                        If Person銷貨收入 <> 0 Then
                            NewItem("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(SumValue, Person銷貨收入), 100)), 2, 1)
                        End If
                        workTable.Rows.Add(NewItem)
                    End If
                Loop
            End Using
        End If

        ' Net revenue is credit income minus debit deductions. For example, 1000 - 50 = 950.
        Dim 營業收入淨額 As Decimal = Decimal.Subtract(Borrow, Borrow2)
        Dim NewItem2 As DataRow = workTable.NewRow
        Dim CategoryRow2 As DataRow = workTable.NewRow
        add_i += 1
        NewItem2("ItemNo") = add_i
        ' The summary row repeats both side totals next to the net figure in TotalAmount2.
        NewItem2("Amount1") = Borrow2
        NewItem2("Amount2") = Borrow

        NewItem2("Title") = "01 營業收入"
        NewItem2("Title2") = "收益淨額"
        NewItem2("TotalAmount2") = 營業收入淨額

        ' When the revenue base and net revenue match, this row shows 100.
        If Person銷貨收入 <> 0 Then NewItem2("Per_Cent") = RoundA(Convert.ToDouble(Decimal.Multiply(Decimal.Divide(營業收入淨額, Person銷貨收入), 100)), 2, 1)
        workTable.Rows.Add(NewItem2)
        Application.DoEvents()
        ' The caller uses this value as the denominator for most later percentages and as the
        ' start of every profit subtotal.
        Return 營業收入淨額
    End Function


End Class
