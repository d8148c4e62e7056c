' A form that hosts a Crystal Reports viewer and offers several print entry points. Each entry
' point either takes a ready DataTable from the caller or builds one from a SQL Server query. It
' then loads a report class, writes CompanyName1 and any extra captions into named text objects,
' binds the table, and shows the form modally. The two query-driven methods join the subpoena main
' and detail tables, number the rows in read order and route each Amount to a debit or credit
' column according to the row's Borrow value.
Imports System.Data.SqlClient
Imports Tem = CrystalDecisions.CrystalReports.Engine
Public Class Frm_DeliveryReport2
    Private Sub Frm_DeliveryReport2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CrystalReportViewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrystalReportViewer1.Load

    End Sub

    ''' <summary>
    ''' The caller supplies the table, so its columns must already match what P012_CrystalReport
    ''' expects. Only the company caption is filled here.
    ''' </summary>
    Public Sub 列印採購單(ByVal Wt As DataTable)
        Dim CrpT As Tem.TextObject
        Dim Report As New P012_CrystalReport()
        ' The report must contain a text object named CompanyText. If the lookup returns Nothing,
        ' the next line throws, and this method has no Try block to catch it.
        CrpT = Report.ReportDefinition.ReportObjects("CompanyText")
        CrpT.Text = CompanyName1
        Report.SetDataSource(Wt)
        CrystalReportViewer1.ReportSource = Report
        ' The cursor is reset before showing the viewer, because ShowDialog blocks this method
        ' until the user closes the form.
        Me.Cursor = Cursors.Default
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Prints a single voucher identified by Id. The local table defines the field set the P013
    ''' report is bound to.
    ''' </summary>
    Public Sub 列印傳票(ByVal Id As String)
        Dim T1 As DataTable
        Dim DC As DataColumn
        Dim STR As String
        T1 = New DataTable("會計傳票")
        ' ItemNo is non-null and unique. Each call fills it from a counter that starts at zero and
        ' increments per row, so it holds "1", "2", "3", and so on, and never repeats.
        DC = T1.Columns.Add("ItemNo", Type.GetType("System.String"))
        DC.AllowDBNull = False
        DC.Unique = True
        T1.Columns.Add("SubpoenaNo", Type.GetType("System.String"))
        T1.Columns.Add("SubpoenaDate", Type.GetType("System.String"))
        T1.Columns.Add("SubpoenaType", Type.GetType("System.String"))
        T1.Columns.Add("AccountandUser", Type.GetType("System.String"))
        T1.Columns.Add("Explain1", Type.GetType("System.String"))
        T1.Columns.Add("AccNo", Type.GetType("System.String"))
        T1.Columns.Add("SubjectCode", Type.GetType("System.String"))
        T1.Columns.Add("SubjectName", Type.GetType("System.String"))
        T1.Columns.Add("Borrow", Type.GetType("System.String"))
        T1.Columns.Add("Amount1", Type.GetType("System.Double"))
        T1.Columns.Add("Amount2", Type.GetType("System.Double"))
        T1.Columns.Add("Explain", Type.GetType("System.String"))
        Dim CM1 As SqlCommand
        Dim DR1 As SqlDataReader
        Dim CrpT As Tem.TextObject
        Dim R1 As DataRow
        Dim I As Integer

        Try
            Dim 借貸 As String
            ' When SqlVerFlag is False, the method does nothing: no query runs, no report appears
            ' and no message is shown.
            If SqlVerFlag = True Then
                STR = " SELECT D004_Subpoena_Main.Explain AS  Explain1, D004_Subpoena_Main.* ,D004_Subpoena_Details.*  FROM LabPrint.dbo.D004_Subpoena_Main D004_Subpoena_Main INNER JOIN LabPrint.dbo.D004_Subpoena_Details D004_Subpoena_Details ON D004_Subpoena_Main.SubpoenaNo=D004_Subpoena_Details.SubpoenaNo WHERE D004_Subpoena_Main.SubpoenaNo=@Id Order By ItemNo "
                Using CN1 As New SqlConnection(PrivomexSourceString)
                    CN1.Open()
                    CM1 = New SqlCommand(STR, CN1)
                    ' A Nothing Id is sent as an empty string.
                    CM1.Parameters.AddWithValue("@Id", If(Id, ""))
                    CM1.ExecuteNonQuery()
                    DR1 = CM1.ExecuteReader()
                    While DR1.Read
                        R1 = T1.NewRow
                        T1.NewRow()
                        I += 1
                        ' The Integer counter is stored as text because the ItemNo column is typed
                        ' String.
                        R1("ItemNo") = I
                        R1("SubpoenaNo") = NoNull(DR1.Item("SubpoenaNo"))
                        R1("SubjectName") = NoNull(DR1.Item("SubjectName"))
                        R1("SubpoenaType") = NoNull(DR1.Item("SubpoenaType"))
                        R1("SubpoenaDate") = NoNull(DR1.Item("SubpoenaDate"))
                        R1("Explain1") = NoNull(DR1.Item("Explain1"))
                        R1("AccNo") = NoNull(DR1.Item("AccNo"))
                        R1("SubjectCode") = NoNull(DR1.Item("SubjectCode"))
                        R1("SubjectName") = NoNull(DR1.Item("SubjectName"))
                        R1("Borrow") = NoNull(DR1.Item("Borrow"))
                        借貸 = NoNull(DR1.Item("Borrow"))
                        ' Only the exact values 借 and 貸 set an amount. Any other Borrow value
                        ' leaves both Amount1 and Amount2 as DBNull.
                        If 借貸 = "借" Then
                            ' Val reads only the leading numeric part of the text. For example,
                            ' "1,200" yields 1, and empty text yields 0.
                            R1("Amount1") = Val(NoNull(DR1.Item("Amount")))
                        ElseIf 借貸 = "貸" Then
                            R1("Amount2") = Val(NoNull(DR1.Item("Amount")))
                        End If
                        R1("Explain") = NoNull(DR1.Item("Explain"))
                        T1.Rows.Add(R1)
                    End While
                    ' Closing the connection also closes its reader, so neither is held while the
                    ' viewer is open.
                    CN1.Close()

                    Dim Report As New P013_CrystalReport()
                    CrpT = Report.ReportDefinition.ReportObjects("CompanyText")
                    CrpT.Text = CompanyName1
                    Report.SetDataSource(T1)
                    CrystalReportViewer1.ReportSource = Report
                    Me.Cursor = Cursors.Default
                    ' ShowDialog blocks here until the viewer is closed; the connection is already
                    ' closed, and End Using then disposes it.
                    Me.ShowDialog()
                End Using
            Else
            End If
        Catch ex As Exception
            ' Any failure in the block, such as a connection error or a missing column, is shown
            ' as a message box, and no report is displayed.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the vouchers dated from D1 to D2, inclusive on both ends. It can optionally narrow
    ''' the result by subject code (SubNo) and account (AccID).
    ''' </summary>
    Public Sub 列印日記帳(ByVal D1 As String, ByVal D2 As String, ByVal SubNo As String, ByVal AccID As String)
        Dim STR As String, STR1 As String, STR2 As String
        Dim T1 As DataTable
        Dim DC As DataColumn
        Dim CM1 As SqlCommand
        Dim DR1 As SqlDataReader
        Dim CrpT As Tem.TextObject
        Dim R1 As DataRow
        Dim I As Integer
        ' In VB a Nothing string compares equal to "", so both a Nothing and an empty AccID skip
        ' the account filter.
        If AccID = "" Then
            STR = ""
        Else
            STR = " AND (AccNo =@AccNo)"
        End If
        T1 = New DataTable("會計傳票")
        DC = T1.Columns.Add("ItemNo", Type.GetType("System.String"))
        DC.AllowDBNull = False
        DC.Unique = True
        T1.Columns.Add("SubpoenaNo", Type.GetType("System.String"))
        T1.Columns.Add("SubpoenaDate", Type.GetType("System.String"))
        T1.Columns.Add("SubpoenaType", Type.GetType("System.String"))
        T1.Columns.Add("AccountandUser", Type.GetType("System.String"))
        T1.Columns.Add("Explain1", Type.GetType("System.String"))
        T1.Columns.Add("AccNo", Type.GetType("System.String"))
        T1.Columns.Add("SubjectCode", Type.GetType("System.String"))
        T1.Columns.Add("SubjectName", Type.GetType("System.String"))
        T1.Columns.Add("Borrow1", Type.GetType("System.String"))
        T1.Columns.Add("Borrow2", Type.GetType("System.String"))
        T1.Columns.Add("Amount1", Type.GetType("System.Double"))
        T1.Columns.Add("Amount2", Type.GetType("System.Double"))
        T1.Columns.Add("Explain", Type.GetType("System.String"))
        ' The subject filter fragment and its @SubNo parameter are tied to the same emptiness
        ' test, at this line and the line that adds the parameter. Keep the two tests matched so a
        ' placeholder never appears without its parameter.
        If SubNo = "" Then
            STR1 = ""
        Else
            STR1 = " AND ( SubjectCode =@SubNo) "
        End If
        Try
            Dim 借貸 As String
            If SqlVerFlag = True Then
                ' The optional fragments are appended after the date range and before ORDER BY.
                ' Their values travel as parameters, not as text inside the SQL.
                STR2 = " SELECT D004_Subpoena_Main.Explain AS  Explain1, D004_Subpoena_Main.* ,D004_Subpoena_Details.*  FROM LabPrint.dbo.D004_Subpoena_Main D004_Subpoena_Main INNER JOIN LabPrint.dbo.D004_Subpoena_Details D004_Subpoena_Details ON D004_Subpoena_Main.SubpoenaNo=D004_Subpoena_Details.SubpoenaNo WHERE (SubpoenaDate >= @D1 AND SubpoenaDate <= @D2) " & STR1 & STR & " Order By ItemNo "
                Using CN1 As New SqlConnection(PrivomexSourceString)
                    CN1.Open()
                    CM1 = New SqlCommand(STR2, CN1)
                    ' DateValueText strips the quoting from both date arguments, so the values
                    ' sent are the bare dates.
                    CM1.Parameters.AddWithValue("@D1", DateValueText(D1))
                    CM1.Parameters.AddWithValue("@D2", DateValueText(D2))
                    If SubNo <> "" Then CM1.Parameters.AddWithValue("@SubNo", SubNo)
                    If AccID <> "" Then CM1.Parameters.AddWithValue("@AccNo", AccID)
                    CM1.ExecuteNonQuery()
                    DR1 = CM1.ExecuteReader()
                    While DR1.Read
                        R1 = T1.NewRow
                        T1.NewRow()
                        I += 1
                        R1("ItemNo") = I
                        R1("SubpoenaNo") = NoNull(DR1.Item("SubpoenaNo"))
                        R1("SubjectName") = NoNull(DR1.Item("SubjectName"))
                        R1("SubpoenaType") = NoNull(DR1.Item("SubpoenaType"))
                        R1("SubpoenaDate") = NoNull(DR1.Item("SubpoenaDate"))
                        R1("Explain1") = NoNull(DR1.Item("Explain1"))
                        R1("AccNo") = NoNull(DR1.Item("AccNo"))
                        R1("SubjectCode") = NoNull(DR1.Item("SubjectCode"))
                        R1("SubjectName") = NoNull(DR1.Item("SubjectName"))
                        借貸 = NoNull(DR1.Item("Borrow"))
                        ' Unlike the single-voucher method, this one also stores the side label in
                        ' its own column, Borrow1 or Borrow2. The credit branch accepts the
                        ' simplified character 贷 as well as 貸.
                        If 借貸 = "借" Or 借貸 = "借" Then
                            R1("Borrow1") = NoNull(DR1.Item("Borrow"))
                            R1("Amount1") = Val(NoNull(DR1.Item("Amount")))
                        ElseIf 借貸 = "貸" Or 借貸 = "贷" Then
                            R1("Borrow2") = NoNull(DR1.Item("Borrow"))
                            R1("Amount2") = Val(NoNull(DR1.Item("Amount")))
                        End If
                        R1("Explain") = NoNull(DR1.Item("Explain"))
                        T1.Rows.Add(R1)
                    End While
                    CN1.Close()
                    ' The detail table uses P015_CrystalReport, with the same company caption as
                    ' the other reports.
                    Dim Report As New P015_CrystalReport()
                    CrpT = Report.ReportDefinition.ReportObjects("CompanyText")
                    CrpT.Text = CompanyName1
                    Report.SetDataSource(T1)
                    CrystalReportViewer1.ReportSource = Report
                    Me.Cursor = Cursors.Default
                    Me.ShowDialog()
                End Using
            Else
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a possibly quoted SQL literal back into a plain value. The value is trimmed, and if it
    ''' is wrapped in single quotes, the outer quotes are removed and doubled quotes are collapsed.
    ''' For example, "'ab''c'" becomes "ab'c". Nothing becomes "".
    ''' </summary>
    Private Shared Function DateValueText(ByVal Value As String) As String
        Dim V As String = If(Value, "").Trim()
        ' The length check stops a lone "'" from counting as both the opening and the closing
        ' quote.
        If V.Length >= 2 AndAlso V.StartsWith("'") AndAlso V.EndsWith("'") Then
            V = V.Substring(1, V.Length - 2).Replace("''", "'")
        End If
        Return V
    End Function

    ''' <summary>
    ''' InitializeComponent creates CrystalReportViewer1, which every print method assigns its
    ''' report to. Construct the form through this constructor before calling any of them.
    ''' </summary>
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Binds a caller-built ledger table to P014_CrystalReport. The report must define text objects
    ''' named CompanyText, FindText and AccNo1, which receive the company name, FindString and
    ''' AccountNo.
    ''' </summary>
    Public Sub 列印分類帳1(ByVal WK As DataTable, ByVal FindString As String, ByVal AccountNo As String)
        Dim CrpT As Tem.TextObject
        Dim Report As New P014_CrystalReport()
        CrpT = Report.ReportDefinition.ReportObjects("CompanyText")
        CrpT.Text = CompanyName1
        ' CrpT is reused for each text object lookup. Each assignment sets the Text of the object
        ' most recently fetched.
        CrpT = Report.ReportDefinition.ReportObjects("FindText")
        CrpT.Text = FindString
        CrpT = Report.ReportDefinition.ReportObjects("AccNo1")
        CrpT.Text = AccountNo
        Report.SetDataSource(WK)
        CrystalReportViewer1.ReportSource = Report
        Me.Cursor = Cursors.Default
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Has the same shape as the ledger method but binds P016_CrystalReport. That report must
    ''' define the same three text object names.
    ''' </summary>
    Public Sub 列印損益表1(ByVal WK As DataTable, ByVal FindString As String, ByVal AccountNo As String)
        Dim CrpT As Tem.TextObject
        Dim Report As New P016_CrystalReport()
        CrpT = Report.ReportDefinition.ReportObjects("CompanyText")
        CrpT.Text = CompanyName1
        CrpT = Report.ReportDefinition.ReportObjects("FindText")
        CrpT.Text = FindString
        CrpT = Report.ReportDefinition.ReportObjects("AccNo1")
        CrpT.Text = AccountNo
        Report.SetDataSource(WK)
        CrystalReportViewer1.ReportSource = Report
        Me.Cursor = Cursors.Default
        ' Blocks until the viewer is closed, like the other entry points.
        Me.ShowDialog()
    End Sub
End Class
