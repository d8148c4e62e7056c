''' <summary>
''' Queries D138_NewBrief for a whole-day date range, optionally filtered by sender, binds the rows
''' to a Crystal report and shows it in a viewer dialog. OK runs the query and closes this form only
''' after the viewer is dismissed. Load defaults the range to the first of the current month through
''' now.
''' </summary>
Public Class F107_簡訊報表查詢

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        查詢()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub 查詢()

        Dim StrWhere As String = ""

        If ComboBox1.Text.Trim <> "" Then
            ' Single quotes are doubled so a name containing one stays inside the SQL literal; the
            ' trimmed text only decides whether to filter, while the untrimmed text is what gets
            ' matched.
            StrWhere = " AND (SendUser = '" + ComboBox1.Text.Replace("'", "''") + "')"
        End If

        Dim DTime1, Dtime2 As String

       

        ' Midnight and 23:59:59 make BETWEEN include both chosen days in full.
        DTime1 = Format(DateTimePicker1.Value, "yyyy/MM/dd") & " 00:00:00"
        Dtime2 = Format(DateTimePicker2.Value, "yyyy/MM/dd") & " 23:59:59"
        Dim StrSelect As String = ""

        ' SqlVerFlag selects the literal syntax: quoted strings in one branch, #-delimited dates
        ' as in Access SQL in the other.
        If SqlVerFlag = True Then
            StrSelect = "SELECT     SendUser, ComputerName, Subject, SendDate, ToPhones, Information, Tsn FROM         D138_NewBrief WHERE  (   SendDate  BETWEEN '" & DTime1 & "' AND '" & Dtime2 & "')" & StrWhere & " ORDER BY SendDate"
        Else
            DTime1 = Format(DateTimePicker1.Value, "yyyy/MM/dd") & " 00:00:00"
            Dtime2 = Format(DateTimePicker2.Value, "yyyy/MM/dd") & " 23:59:59"
            StrSelect = "SELECT     SendUser, ComputerName, Subject, SendDate, ToPhones, Information, Tsn FROM         D138_NewBrief WHERE    ( SendDate  BETWEEN #" & DTime1 & "# AND #" & Dtime2 & "#)" & StrWhere & " ORDER BY SendDate"
        End If

      

        Dim myDataSet As New DataSet
        Dim Mydatatable As DataTable
        Dim cmerr As Object = Nothing

        Try

            myDataTable = GetDataTable(StrSelect, myDataSet, "FindNewBief")

            Dim report As New P048_簡訊報表

            report.SetDataSource(myDataTable)


            Dim txt As CrystalDecisions.CrystalReports.Engine.TextObject = report.ReportDefinition.ReportObjects("CompanyText")
            txt.Text = CompanyName1

            txt = report.ReportDefinition.ReportObjects("Text8")
            Dim strDateTime As String
            strDateTime = ""
            If ComboBox1.Text.Trim <> "" Then
                strDateTime = "發訊者: " + ComboBox1.Text.Trim + "  "
            End If
            ' The header shows the same bounds the query used, prefixed by the sender when one was
            ' given.
            strDateTime = strDateTime + "日期: " + DTime1 + " ~ " + Dtime2
            txt.Text = strDateTime

            Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = report
            Me.Cursor = Cursors.Default
            ' ShowDialog blocks until the viewer closes, so the Close in OK_Button_Click runs only
            ' afterwards.
            Frm_DeliveryReport2.ShowDialog()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message & "/載入資料。")
        End Try

    End Sub

    Private Sub F107_簡訊報表查詢_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The formatted string converts back to a date, giving midnight on day one of this month.
        DateTimePicker1.Value = Format(Now, "yyyy/MM/01")
        DateTimePicker2.Value = Now

    End Sub
End Class
