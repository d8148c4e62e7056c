' Builds and shows an accounts-receivable report for a range of billing months, optionally
' narrowed to one customer. The OK button turns the two month pickers into yyyyMM strings and
' passes them to 列印銷貨明細表, which runs a query joining sales and sales-return records.
' 列印銷貨明細表Extracted copies each result row into the table made by GetWorkTable, and 指定報表內容 binds
' that table to the Crystal report and opens the viewer. The ItemADD counter is shared across
' these calls: it numbers rows and drives the progress bar, so it is reset before each run.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Public Class F083_應收帳款查詢
    ''' <summary>
    ''' Running row number for the current run; it becomes the unique ItemNo and the progress-bar
    ''' position.
    ''' </summary>
    Public ItemADD As Long


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The report is built and shown modally inside 執行, so it runs before this handler returns
        ' and the dialog result takes effect.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        執行()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub F083_應收帳款查詢_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        載入單一欄位清單(CombCompanyNo, "CompanyAccount", "CompanyNo")
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        DateTimePicker1.CustomFormat = "yyyy年MM月"
        DateTimePicker2.Format = DateTimePickerFormat.Custom
        DateTimePicker2.CustomFormat = "yyyy年MM月"
        ' Both pickers default to the current month, so a plain OK reports a single month.
        DateTimePicker1.Value = Now()
        DateTimePicker2.Value = Now()
        LoadCustomNameToCombox(ComboBox2)
    End Sub
    ''' <summary>
    ''' Takes only the year and month from each picker, zero-padded, so month 7 gives "...07".
    ''' Equal-width yyyyMM strings sort the same way as the months they stand for, which the string
    ''' range test on 結帳月份 relies on.
    ''' </summary>
    Sub 執行()
        Dim D1, d2 As String
        D1 = Format(DateTimePicker1.Value, "yyyyMM")
        d2 = Format(DateTimePicker2.Value, "yyyyMM")

        列印銷貨明細表(D1, d2, ComboBox2.Text.Trim)

    End Sub
    ''' <summary>
    ''' Fills rows the same way as 列印銷貨明細表Extracted but reads English-named reader fields, and hides
    ''' the progress bar once the reader is exhausted.
    ''' </summary>
    Private Sub 列印銷貨明細表Extracted1(ByVal D1 As String, ByVal d2 As String, ByVal FactoryName As String, ByVal workTable As DataTable, ByVal dr As Object, ByVal Atype As String)
        ProgressBar1.Visible = True

        Dim dataRow = workTable.NewRow()
        While dr.Read()
            ItemADD += 1
            If ItemADD <= ProgressBar1.Maximum Then ProgressBar1.Value = CInt(ItemADD)
            Application.DoEvents()
            dataRow.Item("ItemNo") = ItemADD
            dataRow.Item("DeliveryNo") = NoNull(dr("DeliveryNo1"))
            dataRow.Item("PCreateDate") = NoNull(dr("PCreateDate"))
            dataRow.Item("OrderNumber") = NoNull(dr("OrderNumber1"))
            dataRow.Item("InvoiceNo") = NoNull(dr("InvoiceNo"))
            dataRow.Item("CustomerName") = NoNull(dr("CustomerName"))
            dataRow.Item("ProductName") = NoNull(dr("ProductName"))
            dataRow.Item("ApplyQuantity") = Val(NoNull(dr("ApplyQuantity")))
            dataRow.Item("Unit") = NoNull(dr("Unit"))
            dataRow.Item("UnitPrice") = Val(NoNull(dr("UnitPrice")))
            dataRow.Item("Explanation") = NoNull(dr("Explanation"))
            dataRow.Item("SubTotal") = Val(NoNull(dr("SubTotal")))
            dataRow.Item("銷退") = Atype
            dataRow.Item("TaxAmount") = Val(NoNull(dr("TaxAmount")))
            dataRow.Item("SumTotal") = Val(NoNull(dr("SumTotal")))
            dataRow.Item("ReceivableAmount") = Val(NoNull(dr("ReceivableAmount")))

            workTable.Rows.Add(dataRow)
            dataRow = workTable.NewRow()
        End While
        ProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' dr is typed As Object and late-bound, so one routine serves both SqlDataReader and
    ''' OleDbDataReader. It appends one row per record and never closes the reader; the caller does
    ''' that.
    ''' </summary>
    Private Sub 列印銷貨明細表Extracted(ByVal D1 As String, ByVal d2 As String, ByVal FactoryName As String, ByVal workTable As DataTable, ByVal dr As Object, ByVal Atype As String)
        ProgressBar1.Visible = True

        Dim dataRow = workTable.NewRow()
        While dr.Read()
            ItemADD += 1
            ' The bar is only advanced while the count is within its Maximum, which avoids the
            ' out-of-range exception that setting Value higher would raise.
            If ItemADD <= ProgressBar1.Maximum Then ProgressBar1.Value = CInt(ItemADD)
            ' Lets the form repaint the progress bar during a long read.
            Application.DoEvents()
            ' Written to a unique column, so ItemADD must start from zero for each new table or
            ' duplicate numbers would throw.
            dataRow.Item("ItemNo") = ItemADD
            dataRow.Item("單據編號") = NoNull(dr("單據編號"))
            dataRow.Item("開單日期") = NoNull(dr("開單日期"))
            dataRow.Item("發票號碼") = NoNull(dr("發票號碼"))
            dataRow.Item("客戶") = NoNull(dr("客戶"))
            dataRow.Item("品名") = NoNull(dr("品名"))
            ' Val turns an empty NoNull result into 0, so missing numbers become zero, not errors.
            dataRow.Item("請款數量") = Val(NoNull(dr("請款數量")))
            dataRow.Item("單位") = NoNull(dr("單位"))
            dataRow.Item("單價") = Val(NoNull(dr("單價")))
            dataRow.Item("備註") = NoNull(dr("備註"))
            dataRow.Item("客戶全銜") = NoNull(dr("客戶全銜"))
            dataRow.Item("客戶代號") = NoNull(dr("EL120"))
            dataRow.Item("小計1") = Val(NoNull(dr("小計1")))
            dataRow.Item("銷退") = Atype
            ' The stored tax is sign-flipped: a 稅額1 of 50 is stored as -50.
            dataRow.Item("稅額") = 0.0 - Val(NoNull(dr("稅額1")))
            dataRow.Item("合計金額") = Val(NoNull(dr("合計金額")))
            dataRow.Item("應收金額") = Val(NoNull(dr("應收金額")))


            workTable.Rows.Add(dataRow)
            ' A DataRow can only be added to a table once, so a fresh row is made for the next
            ' record.
            dataRow = workTable.NewRow()
        End While
    End Sub
    ''' <summary>
    ''' Report text objects are looked up by name, so these names must match the objects in the
    ''' report design.
    ''' </summary>
    Private Sub 指定報表內容(ByVal workTable As DataTable)
        Dim cryRpt As New P014_應收帳款查詢
        Dim txtCurrent As TextObject
        txtCurrent = cryRpt.ReportDefinition.ReportObjects("CompanyText")
        txtCurrent.Text = CompanyName1


        txtCurrent = cryRpt.ReportDefinition.ReportObjects("Text23")
        ' The header shows the month range, for example "yyyy/01 ~ yyyy/03".
        txtCurrent.Text = Format(DateTimePicker1.Value, "yyyy/MM") + " ~ " + Format(DateTimePicker2.Value, "yyyy/MM")


        txtCurrent = cryRpt.ReportDefinition.ReportObjects("txtIsoNumber")
        txtCurrent.Text = 取得單一值("IsoNumber", "ReportName", "ReportIsoNumber", "應收帳款", "'")

        ' Column names in workTable must match the fields the report expects.
        cryRpt.SetDataSource(workTable)
        Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = cryRpt
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        ' Opened modally, so this call blocks until the viewer is closed.
        Frm_DeliveryReport2.ShowDialog()
    End Sub
    ''' <summary>
    ''' Every column the fill routine writes must be declared here, or the assignment fails at run
    ''' time.
    ''' </summary>
    Private Shared Function GetWorkTable() As DataTable
        Dim workTable As New DataTable("應收帳款")
        Dim dataColumn As DataColumn
        Dim dataColumns As DataColumnCollection = workTable.Columns

        ' ItemNo is a string column, so the numeric counter is converted on assignment.
        dataColumn = dataColumns.Add("ItemNo", Type.GetType("System.String"))
        dataColumn.AllowDBNull = False

        dataColumn.Unique = True
        dataColumns.Add("單據編號", Type.GetType("System.String"))
        dataColumns.Add("開單日期", Type.GetType("System.String"))
        dataColumns.Add("客戶", Type.GetType("System.String"))
        dataColumns.Add("訂單澇碼", Type.GetType("System.String"))
        dataColumns.Add("發票號碼", Type.GetType("System.String"))
        dataColumns.Add("品名", Type.GetType("System.String"))
        dataColumns.Add("請款數量", Type.GetType("System.Double"))
        dataColumns.Add("單位", Type.GetType("System.String"))
        dataColumns.Add("單價", Type.GetType("System.Double"))
        dataColumns.Add("小計1", Type.GetType("System.Double"))
        dataColumns.Add("合計金額", Type.GetType("System.Double"))
        dataColumns.Add("稅額", Type.GetType("System.Double"))
        dataColumns.Add("應收金額", Type.GetType("System.Double"))
        dataColumns.Add("備註", Type.GetType("System.String"))
        dataColumns.Add("銷退", Type.GetType("System.String"))
        dataColumns.Add("客戶全銜", Type.GetType("System.String"))
        dataColumns.Add("客戶代號", Type.GetType("System.String"))

        dataColumns = Nothing
        Return workTable
    End Function
    ''' <summary>
    ''' Runs one report from start to finish. Any failure in querying or building the report closes
    ''' this form after showing the message.
    ''' </summary>
    Public Sub 列印銷貨明細表(ByVal D1 As String, ByVal d2 As String, ByVal CustomerName As String)
        Dim cryRpt As New ReportDocument
        Dim i As Integer = 0
        ItemADD = 0
        Me.Cursor = Cursors.WaitCursor
        Dim workTable = GetWorkTable()
        Dim customNameString As String
        Dim CompanyNoString As String
        Dim SQLString As String

        If CustomerName <> "" Then
            ' Doubling apostrophes keeps a name such as O'Neil inside the quoted SQL literal. The
            ' filter starts with AND because it follows the month condition.
            customNameString = " AND ( 客戶 ='" + CustomerName.Replace("'", "''") + "' )"
        Else
            customNameString = ""
        End If
        If CombCompanyNo.Text.Trim <> "" Then
            ' This fragment ends with AND because it is placed before the first condition in a
            ' WHERE clause.
            CompanyNoString = "  ( CompanyNo='" + CombCompanyNo.Text.Trim.Replace("'", "''") + "') AND"
        Else
            CompanyNoString = ""
        End If
        ' UNION ALL keeps sales rows and return rows together. The return half aliases its columns
        ' to match the sales half and negates the subtotal, so a return of 100 shows as -100 in
        ' 小計1.
        SQLString = "SELECT     T0.單據編號, T0.開單日期, T0.客戶, T0.業務, T0.發票號碼, T1.印件編號, T1.品名, T1.出貨數量, T1.請款數量, T1.單價, " & _
                    " T1.小計 AS 小計1, T0.合計金額,T0.發票金額,T0.應收金額,T0.稅額 AS 稅額1,T1.備註,T1.單位 ,EL120, EL12.客戶全銜 " & _
                     " FROM         銷貨管理主表 AS T0 INNER JOIN " & _
                      " 銷貨管理明細 AS T1 ON T0.單據編號 = T1.單據編號 " & _
                     " INNER JOIN " & _
                      " EL12 ON T0.客戶 = EL12.EL121 " & _
                    " WHERE (結帳月份 >='" & D1 & "' AND 結帳月份 <='" + d2 + "') " + customNameString + _
        " UNION ALL " & _
        "SELECT     T2.單據編號, T2.開單日期, T2.客戶, T2.業務, T2.發票號碼, T3.印件編號, T3.品名,  退回數量 AS 出貨數量, T3.計價數量 as 請款數量, " & _
         "T3.單價,( 0 - T3.小計) AS 小計1 ,T2.合計金額,T2.發票金額,T2.應退金額 AS 應收金額 ,T2.稅額 AS 稅額1,T3.備註 ,T3.單位, " & _
         "EL120,EL12.客戶全銜 " & _
         " FROM         銷貨退回主表 AS T2 INNER JOIN " & _
         " 銷貨退回明細 AS T3 ON T2.單據編號 = T3.單據編號" & _
         " INNER JOIN " & _
               " EL12 ON T2.客戶 = EL12.EL121 " & _
        " WHERE (結帳月份 >='" & D1 & "' AND 結帳月份 <='" & d2 & "') " & customNameString
        Try
            ' SqlVerFlag selects SQL Server. Otherwise PrivomexSourceString is used as the Jet
            ' data-source path.
            If SqlVerFlag Then
                Using Scn1 As New SqlClient.SqlConnection(PrivomexSourceString)
                    Scn1.Open()
                    Dim 命令 As New SqlClient.SqlCommand(SQLString, Scn1)
                    命令.ExecuteNonQuery()

                    Dim dr As SqlDataReader = 命令.ExecuteReader()


                    列印銷貨明細表Extracted(D1, d2, CustomerName, workTable, dr, "銷貨")
                    dr.Close()
                End Using
            Else



                Dim cnnAccess As New OleDbConnectionStringBuilder
                cnnAccess.Provider = "Microsoft.Jet.OLEDB.4.0"
                cnnAccess.DataSource = PrivomexSourceString

                Using Oln1 As New OleDbConnection(cnnAccess.ConnectionString)
                    Oln1.Open()
                    Dim Ocm As New System.Data.OleDb.OleDbCommand(SQLString, Oln1)
                    Ocm.ExecuteNonQuery()
                    Dim dr As System.Data.OleDb.OleDbDataReader = Ocm.ExecuteReader()

                    列印銷貨明細表Extracted(D1, d2, CustomerName, workTable, dr, "銷貨")
                    ' The reader is closed before the next command runs on the same connection.
                    dr.Close()
                    ' The company filter is used only in this Access-side query.
                    SQLString = "Select D023_DeliveryReturn_Main.DeliveryReturnNo AS DeliveryNo1, D023_DeliveryReturn_Main.*" & _
                                                     ",D023_DeliveryReturn_Details.* From D023_DeliveryReturn_Main  " & _
                                                     ",D023_DeliveryReturn_Details   Where " & CompanyNoString & "(D023_DeliveryReturn_Main.PayingMonth >= '" & D1 & "' )" & _
                                                        " And (D023_DeliveryReturn_Main.PayingMonth <= '" & d2 & "' )" & _
                                                        " And (D023_DeliveryReturn_Main.DeliveryReturnNo=D023_DeliveryReturn_Details.DeliveryReturnNo) " + customNameString + _
                                                        "Order By D023_DeliveryReturn_Main.CustomerName"
                    Ocm = New System.Data.OleDb.OleDbCommand(SQLString, Oln1)
                    Ocm.ExecuteNonQuery()
                    dr = Ocm.ExecuteReader()
                End Using

            End If
            指定報表內容(workTable)
        Catch ex As Exception
            ' The cursor is restored before the message box, because the wait cursor set at the
            ' start would otherwise remain.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message + "/載入資料。")
            Me.Close()
        End Try
    End Sub


    Private Sub CombCompanyNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombCompanyNo.SelectedIndexChanged
        ' Shows the CompanySh value stored for the chosen CompanyNo. sender is late-bound, so its
        ' text is read without a cast.
        Label2.Text = 取得單一值("CompanyAccount", "CompanyNo", "CompanySh", sender.text.trim, "'")
    End Sub
    Public Sub New()
        ItemADD = 0
        ' The UI culture is set before InitializeComponent, so localized form resources load in
        ' the chosen language. An empty LanguageID leaves the thread's culture unchanged.
        If LanguageID <> "" Then
            CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LanguageID)
        End If

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub
End Class
