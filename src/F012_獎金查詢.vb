' Builds a bonus report for one employee name, or for everyone, over a range of months, and shows
' it in a Crystal Reports viewer. Load relabels the form's shared controls, hides Label1 and
' ComboBox1, sets both pickers to show year and month, and fills ComboBox2 with 載入員工資料. 執行 builds
' the query, loads it into a DataTable, binds it to P017_CrystalReport1 and shows
' Frm_DeliveryReport2 modally. While the query runs, Timer1 animates ProgressBar1.
Imports CrystalDecisions.CrystalReports.Engine
Public Class F012_獎金查詢

    Private Sub F012_獎金查詢_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label4.Text = "姓名"
        Me.Label2.Text = "月份"
        Me.Label1.Visible = False
        Me.ComboBox1.Visible = False
        Me.Label7.Text = "獎金報表查詢，姓名空白則查詢全部。"
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "yyyy/MM"
        Me.DateTimePicker2.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker2.CustomFormat = "yyyy/MM"
        載入員工資料(Me.ComboBox2, "")

    End Sub

    Dim ProgressValue As Int32


    Public Overrides Sub 執行()

        Me.Cursor = Cursors.WaitCursor
        Dim ds As New DataSet

        Dim strSQL As String
        Dim strWhere As String

        ' A blank name adds no name filter. Otherwise each quote is doubled, so O'Neil becomes
        ' O''Neil inside the literal.
        If ComboBox2.Text = "" Then
            strWhere = ""
        Else
            strWhere = " AND (員工姓名='" & Replace(ComboBox2.Text, "'", "''") & "')"
        End If

        strSQL = ""
        
        ' SqlVerFlag chooses between INNER JOIN syntax and a comma join with the join condition in
        ' WHERE. Both queries return the same columns, filters and order.
        If SqlVerFlag = True Then
            ' Months are compared as yyyyMM text, so 2023/11 to 2024/02 gives '202311' to
            ' '202402', inclusive. If DateTimePicker1 is later than DateTimePicker2, no rows
            ' match.
            strSQL = "SELECT 獎金管理明細.項次, 獎金管理明細.員工姓名,獎金管理明細.業績, 獎金管理明細.計價方式,獎金管理明細.比率,獎金管理明細.提撥金額,獎金管理明細.業績獎金,獎金管理明細.備註,獎金管理明細.總序,獎金管理明細.單據編號,獎金管理主表.單據編號, 獎金管理主表.月份,獎金管理主表.FieldEnd, 獎金管理主表.建檔者, 獎金管理主表.建檔日期,獎金管理主表.修改者, 獎金管理主表.修改日期, 獎金管理主表.總序, 獎金管理主表.備註 FROM 獎金管理主表 INNER JOIN 獎金管理明細 ON 獎金管理主表.單據編號=獎金管理明細.單據編號 WHERE (月份 >='" & Format(DateTimePicker1.Value, "yyyyMM") & "' AND 月份 <='" & Format(DateTimePicker2.Value, "yyyyMM") & "' ) " & strWhere & " ORDER BY 員工姓名"
        Else
            strSQL = "SELECT 獎金管理明細.項次, 獎金管理明細.員工姓名,獎金管理明細.業績, 獎金管理明細.計價方式,獎金管理明細.比率,獎金管理明細.提撥金額,獎金管理明細.業績獎金,獎金管理明細.備註,獎金管理明細.總序,獎金管理明細.單據編號,獎金管理主表.單據編號, 獎金管理主表.月份,獎金管理主表.FieldEnd, 獎金管理主表.建檔者, 獎金管理主表.建檔日期,獎金管理主表.修改者, 獎金管理主表.修改日期, 獎金管理主表.總序, 獎金管理主表.備註 FROM 獎金管理主表,獎金管理明細  WHERE ( 獎金管理主表.單據編號=獎金管理明細.單據編號)  AND  (月份 >='" & Format(DateTimePicker1.Value, "yyyyMM") & "' AND 月份 <='" & Format(DateTimePicker2.Value, "yyyyMM") & "' ) " & strWhere & " ORDER BY 員工姓名"
        End If


        Me.ProgressBar1.Visible = True
        Application.DoEvents()
        Me.Timer1.Enabled = True
        With Me.ProgressBar1
            .Maximum = 100
            .Minimum = 0
        End With
        Dim Table As DataTable = GetDataTable(strSQL, ds, "ListEditA")
        Dim objRpt As P017_CrystalReport1

        objRpt = New P017_CrystalReport1

        Dim CompanyText As TextObject
        ' "CompanyText" and "Text10" must match object names in the report definition.
        CompanyText = objRpt.ReportDefinition.ReportObjects("CompanyText")
        CompanyText.Text = CompanyName1

        CompanyText = objRpt.ReportDefinition.ReportObjects("Text10")
        CompanyText.Text = "姓名: " & ComboBox2.Text & " 月份: " & Format(DateTimePicker1.Value, "yyyy/MM") & " ~ " & Format(DateTimePicker2.Value, "yyyy/MM")


        objRpt.SetDataSource(Table)
        Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = objRpt
        Me.Cursor = Cursors.Default
        Me.Timer1.Enabled = False

        ' ShowDialog blocks until the viewer closes, so the bar is hidden only afterwards.
        Frm_DeliveryReport2.ShowDialog()
        Me.ProgressBar1.Visible = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Steps by 5 and wraps, 95 -> 100 -> 0, so the bar cycles rather than tracking real
        ' progress; ProgressValue keeps its value between runs.
        ProgressValue = ProgressValue + 5
        If ProgressValue >= 100 Then
            ProgressValue = 0
        End If
        Me.ProgressBar1.Value = ProgressValue
        Application.DoEvents()
    End Sub
End Class
