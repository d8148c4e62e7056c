' Maintains bonus documents: a header with a month and a remark, plus detail lines that each give
' an employee, a sales figure and the bonus figures worked out from a bonus rule. The overridden
' hooks are called by the base form: 重新整理 builds the list query from the filter and sort combo
' boxes, LinkText and SaveMain move header values between the text boxes and the edit table, and
' the Before/After hooks gate and follow each add, edit, delete and print. 計算 hands one detail row
' to 填入獎金規則, which looks up the rule matching that employee and figure and writes the results back
' through 填入規則列. TabControl1 is disabled while a record is being added or edited and enabled again
' when the edit ends or is cancelled.
Imports System.Data.OleDb

Public Class F011_獎金管理系統

    Public Overrides Sub AfterCancel()
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Enabled = True
    End Sub
    Public Overrides Sub AfterEdit()

        Me.TabControl1.Enabled = False

    End Sub

    Public Overrides Function BeforeAddNew() As Boolean
        ' The add goes ahead only when GetUserAdmission grants the add action; otherwise False is
        ' returned to the caller.
        If GetUserAdmission("獎金管理", ChrW(&HF2F6) & "金管理", "新增", True) = False Then
            Return False
        End If
        Return True
    End Function
    Public Overrides Function BeforeDelete() As Boolean


        ' Same permission check as BeforeAddNew, here for the delete action.
        If GetUserAdmission("獎金管理", ChrW(&HF2F6) & "金管理", "刪除", True) = False Then

            Return False
        Else
            Return True

        End If

    End Function

    Public Overrides Function BeforePrint() As Boolean


        ' Same permission check, here for the print action; DoPrint is the code it guards.
        If GetUserAdmission("獎金管理", ChrW(&HF2F6) & "金管理", "列印", True) = False Then

            Return False
        Else
            Return True


        End If

    End Function

    Public Overrides Function 重新整理() As Boolean

        Dim WhereSql, OrderSql As String

        ' During Load the flag is False until setup is done, so calls made before then do nothing;
        ' Nothing converted to the Boolean result gives False.
        If StartFlage = False Then      '未載入完成則離開
            Return Nothing
        End If

        WhereSql = ""
        If Me.ComboBox5.Text = "" Then
            WhereSql = ""
        Else
            ' 查詢欄位 returns only a column name listed in ComboBox4, so no free text typed there
            ' reaches the SQL as a column name, and the value is quote-escaped. Example: ComboBox4
            ' "月份" and ComboBox5 "X" give WHERE 月份='X'.
            Dim FieldName As String = 查詢欄位()
            If FieldName = "" Then
                WhereSql = ""
            Else
                WhereSql = "WHERE " & FieldName & "='" & Replace(ComboBox5.Text, "'", "''") & "'"
            End If
        End If

        ' A blank or unknown sort choice falls back to 單據編號. The first ComboBox1 item comes from
        ' My.Resources, so if that text differs from the literal, Case Else still sorts by 單據編號.
        Select Case Me.ComboBox1.Text
            Case "單據編號", ""
                OrderSql = " ORDER BY 單據編號"
            Case "月份", "月份"
                OrderSql = " ORDER BY 月份"
            Case "備註", "備註"
                OrderSql = " ORDER BY 備註"
            Case Else
                OrderSql = " ORDER BY 單據編號"
        End Select
        Me.ListSqlSTR = "select 獎金管理主表.* from 獎金管理主表 " & WhereSql & OrderSql
        S001_Load載入清單(Me.ListSqlSTR)

        Return True

    End Function

    Public Overrides Function GetNewId() As String

        Return 取得新編號(Me.MyTableName, Me.MyIDFieldName, Me.FristNoTxt)

    End Function

    Public Overrides Sub LinkText()

        ' This binding takes the Binding default update mode, so the ID pushes to the data source
        ' on validation, while the other boxes push on every text change.
        Me.txtID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.單據編號"))
        Me.txtBOX1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.月份", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtBOX5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.備註", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TxtCreateUser.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.建檔者", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtCreateDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.建檔日期", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtModiftUser.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.修改者", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtModifyDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Ds, "Edit.修改日期", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))

    End Sub

    ''' <summary>
    ''' Copies the header text boxes into the first row of DtEdit, so DtEdit must already hold a row
    ''' when this runs.
    ''' </summary>
    Public Overrides Sub SaveMain()
        Me.txtInvoiceType.Text = M001_StarModule.發票狀況ToInt(txtInvoiceTypeStr.Text)

        With Me.DtEdit
            .Rows(0).BeginEdit()
            .Rows(0).Item("單據編號") = Me.txtID.Text
            .Rows(0).Item("月份") = Me.txtBOX1.Text
            .Rows(0).Item("備註") = Me.txtBOX5.Text
            ' Only one audit pair is stamped: a new record gets creator and creation date, an edit
            ' gets modifier and modification date; the other pair keeps what its bound text boxes
            ' already hold.
            If Me.beAddNew = True Then      '新增時
                Me.TxtCreateUser.Text = M001_StarModule.UserName
                ' The date is stored as the number Val makes of the eight-digit yyyyMMdd text,
                ' which matches the Val applied when it is written to the row.
                Me.txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else
                Me.txtModiftUser.Text = M001_StarModule.UserName
                Me.txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If
            .Rows(0).Item("建檔者") = Me.TxtCreateUser.Text
            .Rows(0).Item("建檔日期") = Val(Me.txtCreateDate.Text)
            .Rows(0).Item("修改者") = Me.txtModiftUser.Text
            .Rows(0).Item("修改日期") = Val(Me.txtModifyDate.Text)
            .Rows(0).EndEdit()
        End With
    End Sub

    ''' <summary>
    ''' Detail columns bind through DataPropertyName. The read-only 計價方式, 比率 and 提撥金額 cells are
    ''' filled only by 填入規則列, while 業績獎金 stays editable, so a computed bonus can be typed over.
    ''' </summary>
    Public Overrides Sub SetGridDetail()
        '---------------------------------設定交易資料---------------------------
        Me.DGDetails.AutoGenerateColumns = False
        Me.DGDetails.AllowUserToOrderColumns = False
        Me.DGDetails.AllowUserToDeleteRows = True
        Me.DGDetails.MultiSelect = True
        Me.DGDetails.RowHeadersWidth = 23
        Me.DGDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
        Me.DGDetails.RowTemplate.Height = 25
        Dim Column As DataGridViewTextBoxColumn

        '項次

        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "項次"
            .HeaderText = My.Resources.項次
            .Name = "項次"
            .ReadOnly = True
            .Width = 40

            .MaxInputLength = 8

        End With

        Me.DGDetails.Columns.Add(Column)
        Column = Nothing

        '員工姓名
        Dim CBoxName As DataGridViewComboBoxColumn
        CBoxName = New DataGridViewComboBoxColumn
        With CBoxName
            .DataPropertyName = "員工姓名"      '欄位
            ' Names come from 載入員工名單Table("業務部"), with EL17A2 both stored and shown, so the cell
            ' holds the name text that 填入獎金規則 matches against the rule's 員工姓名.
            .DataSource = M001_StarModule.載入員工名單Table("業務部")
            .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            .ValueMember = "EL17A2"
            .DisplayMember = "EL17A2"
            .HeaderText = "員工姓名"
            .Name = "員工姓名"
            .ReadOnly = False
            .Width = 120
            .ToolTipText = "選取員工姓名。"

        End With
        Me.DGDetails.Columns.Add(CBoxName)
        CBoxName = Nothing

        '業績
        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "業績"
            .HeaderText = "業績"
            .Name = "業績"
            .MaxInputLength = 8
            .ReadOnly = False
            .Width = 100


        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing


        '計價方式

        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "計價方式"
            .HeaderText = "計價方式"
            .Name = "計價方式"
            .MaxInputLength = 8
            .ReadOnly = True
            .Width = 100
        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing


        '比率

        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "比率"
            .HeaderText = "比率"
            .Name = "比率"
            .MaxInputLength = 8
            .ReadOnly = True
            .Width = 100


        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing

        '提撥金額

        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "提撥金額"
            .HeaderText = "提撥金額"
            .Name = "提撥金額"
            .Width = 100
            .ReadOnly = True
        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing

        '業績獎金

        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "業績獎金"
            .HeaderText = "業績獎金"
            .Name = "業績獎金"
            .MaxInputLength = 8
            .Width = 100
            .ReadOnly = False
        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing

        '備註
        Column = New DataGridViewTextBoxColumn
        With Column
            .DataPropertyName = "備註"      '欄位
            .HeaderText = My.Resources.備註
            .Name = "備註"
            .Width = 300
            .MaxInputLength = 0
            .ReadOnly = False
        End With
        Me.DGDetails.Columns.Add(Column)
        Column = Nothing
    End Sub

    ''' <summary>
    ''' List columns use programmatic sort mode, so a header click does not reorder rows; the order
    ''' comes from the ORDER BY that 重新整理 builds.
    ''' </summary>
    Public Overrides Sub SetGridList()
        With Me.dgListGrid

            .AutoGenerateColumns = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .MultiSelect = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowTemplate.Height = 25
            '查詢欄

            Dim Column As DataGridViewTextBoxColumn

            Column = New DataGridViewTextBoxColumn
            With Column
                .DataPropertyName = "單據編號"
                .HeaderText = "單據編號"
                .Name = "單據編號"
                .ReadOnly = True
                .Width = 80
                .SortMode = DataGridViewColumnSortMode.Programmatic
            End With
            .Columns.Add(Column)
            Column = Nothing

            Column = New DataGridViewTextBoxColumn
            With Column
                .DataPropertyName = "月份"     '欄位
                .HeaderText = "月份"
                .Name = "月份"
                .ReadOnly = False
                .Width = 70
                .SortMode = DataGridViewColumnSortMode.Programmatic
            End With
            .Columns.Add(Column)
            Column = Nothing

            Column = New DataGridViewTextBoxColumn
            With Column
                .DataPropertyName = "備註"      '欄位
                .HeaderText = "備註"
                .Name = "備註"
                .SortMode = DataGridViewColumnSortMode.Programmatic
                .ReadOnly = False
                .Width = 70
            End With
            .Columns.Add(Column)
            Column = Nothing

            Column = New DataGridViewTextBoxColumn
            With Column
                ' Bound to an Explain column, which must be among the columns the list query
                ' returns for the cell to show data.
                .DataPropertyName = "Explain"      '欄位
                .HeaderText = My.Resources.備註
                .Name = "Explain"
                .SortMode = DataGridViewColumnSortMode.Programmatic
                .ReadOnly = False
                .Width = 100
            End With
            .Columns.Add(Column)
            Column = Nothing

        End With
    End Sub

    Public Overrides Sub AfterCancelEdit()
        Me.TabControl1.Enabled = True
    End Sub

    Public Overrides Sub AfterEndEdit()

        Me.TabControl1.Enabled = True

    End Sub

    Public Overrides Sub AfterAddNew()
        ' Defaults the month to the current yyyyMM, six characters, which passes the length and
        ' month checks in BeforeEndEdit.
        Me.txtBOX1.Text = Format(Now, "yyyyMM")
        Me.TabControl1.Enabled = False

    End Sub

    Private Sub F011_獎金管理系統_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps 重新整理 inert while the combo boxes and base fields are set up; the flag is turned on
        ' just before the explicit refresh at the end.
        StartFlage = False
        '設定輸入條件

        SetTextBox()

        ComboBox1.Items.Clear()
        With ComboBox1.Items
            .Add(My.Resources.單據編號)
            .Add("月份")
            .Add("備註")
        End With
        ComboBox1.Text = My.Resources.單據編號

        With ComboBox4.Items
            .Clear()
            .Add("月份")
            .Add("備註")
        End With
        ComboBox4.Text = "月份"

        Me.Label20.Visible = False
        Me.Label21.Visible = False
        Me.DateTimePicker1.Visible = False
        Me.DateTimePicker2.Visible = False


        Me.FristNoTxt = "PS"         '新增單號的第一碼。不輸入則不自動編號
        Me.MyIDFieldName = "單據編號"    '單號名稱
        Me.MyTableName = "獎金管理主表"     '設定 主檔


        ' Table, key field and connection are all set on the base form before CreateMainAdapter
        ' and CreateDetailsAdapter are called; keep them ahead of those calls.
        Me.MyConnection = M001_StarModule.TelverelConn
        Me.DetialTableName = "獎金管理明細"       '明細檔名
        Me.DetialIDFieldName = "單據編號"      '明細單號名稱
        Me.ToolStripLabel1.Text = "單據編號"
        Me.VisibButton = True
        CreateMainAdapter()             '檔頭
        CreateDetailsAdapter()          '明細資料

        Me.AllowPrint = True       '允許列印

        StartFlage = True
        ' The two pages are removed by name once setup is done, and then the list is loaded and
        ' 最後一筆 is called.
        TabControl1.TabPages.Remove(TabControl1.TabPages.Item("TabPage2"))
        TabControl1.TabPages.Remove(TabControl1.TabPages.Item("TabPage3"))
        重新整理()
        最後一筆()
    End Sub

    Public Overrides Sub SetTextBox()

        Me.Label0.Text = "獎金單號"
        '--------------------------------基本設定-------------------------------

        '第一行
        Me.lbTxt1.Text = "月份"       '月份
        ' The box accepts up to 10 characters, but BeforeEndEdit accepts only a trimmed length of
        ' 6.
        Me.txtBOX1.MaxLength = 10
        Me.lbTxt2.Visible = False     '類別
        Me.txtBOX2.Visible = False
        Me.lbTxt3.Visible = False         '客户帳號 
        Me.txtBOX3.Visible = False
        Me.lbTxt4.Visible = False         '總額 
        Me.txtBOX4.Visible = False
        '第二行
        Me.lbTxt5.Visible = True
        Me.lbTxt5.Text = My.Resources.備註
        Me.lbTxt6.Visible = False
        Me.txtBOX6.Visible = False
        Me.lbTxt7.Visible = False        'EMAIL
        Me.txtBOX7.Visible = False
        Me.lbTxt8.Visible = False
        Me.txtBOX8.Visible = False
        '第三行
        Me.lbTxt9.Visible = False
        Me.txtBOX9.Visible = False
        Me.lbTxt10.Visible = False
        Me.txtBOX10.Visible = False
        '第四行

        Me.Label18.Visible = False
        '--------------------------------基本設定-------------------------------

    End Sub

    Public Overrides Function BeforeEndEdit() As Boolean

        ' A blank month is rejected first, with its own message, before the format checks.
        If Me.txtBOX1.Text = "" Then
            MsgBox("月份必須輸入")
            Return False
        End If
        If Len(Me.txtBOX1.Text.Trim) = 6 Then

        Else
            MsgBox("月份請輸入 西元 yyyyMM 格式。")
            Return False
        End If
        ' The last two digits must lie from 1 to 12: a value ending in 00 or 13 is rejected even
        ' though its length is 6.
        If Val(Strings.Right(Me.txtBOX1.Text.Trim, 2)) > 12 Or Val(Strings.Right(Me.txtBOX1.Text, 2)) < 1 Then
            MsgBox("月份請輸入 西元 yyyyMM 格式。")
            Return False
        End If


        ' A grid holding exactly one row is treated as having no detail lines, and the save is
        ' refused.
        If Me.DGDetails.RowCount - 1 = 0 Then
            MsgBox("明細並未輸入。")
            Return False
        End If
        Me.TabControl1.SelectedIndex = 0
        Return True
    End Function

    ''' <summary>
    ''' Works on the detail row at CountIndex, row 0 by default. The figure is read through Val, so
    ''' a non-numeric 業績 becomes 0 and 填入獎金規則 then leaves the row as it is.
    ''' </summary>
    Public Overrides Sub 計算(Optional ByVal CountIndex As Integer = 0)
        If Me.DGDetails.Rows(CountIndex).Cells("員工姓名").Value Is Nothing Then
            Exit Sub
        End If
        填入獎金規則(Me.DGDetails.Rows(CountIndex).Cells("員工姓名").Value.ToString, Val(Me.DGDetails.Rows(CountIndex).Cells("業績").Value.ToString), CountIndex)
    End Sub

    ''' <summary>Line CountIndex takes the method, the figure and the bonuses of the rule that reader is on.</summary>
    Private Sub 填入規則列(ByVal reader As IDataRecord, ByVal CountIndex As Integer)
        With Me.DGDetails
            ' 計價方式 and 比率 show the rule's method and figure as they are, before the amounts are
            ' derived from them.
            .Rows(CountIndex).Cells("計價方式").Value = NoNull(reader.Item("提撥方式"))
            .Rows(CountIndex).Cells("比率").Value = NoNull(reader.Item("總金額或比率"))
            ' For a proportional method the figure is a percentage of the sales; for any other
            ' method the figure itself is the amount set aside.
            Select Case NoNull(reader.Item("提撥方式"))
                Case "比例提撥", "比率提撥"
                    ' Example: 業績 50000 and a figure of 5 give 50000 × 5 / 100 = 2500 as 提撥金額.
                    .Rows(CountIndex).Cells("提撥金額").Value = (Val(.Rows(CountIndex).Cells("業績").Value)) * (Val(NoNull(reader.Item("總金額或比率"))) / 100)
                Case Else
                    .Rows(CountIndex).Cells("提撥金額").Value = Val(NoNull(reader.Item("總金額或比率")))
            End Select
            ' The bonus is a percentage of the amount set aside: 2500 with 提撥比率 40 gives 業績獎金
            ' 1000. Under a fixed method with figure 3000 and 提撥比率 40, the bonus is 1200.
            .Rows(CountIndex).Cells("業績獎金").Value = (Val(.Rows(CountIndex).Cells("提撥金額").Value)) * (Val(NoNull(reader.Item("提撥比率"))) / 100)
        End With
    End Sub

    Public Sub 填入獎金規則(ByVal Pn As String, ByVal Tsum As Decimal, ByVal CountIndex As Integer)

        ' A zero figure or an empty name leaves the row unchanged, and no query is run.
        If Tsum = 0 Or Pn = "" Then
            Exit Sub
        End If
        ' Matches the employee by name and the bracket whose 金額起 to 金額迄 range holds Tsum, both
        ' ends inclusive, joining each rule's header to its lines by 單據編號. Tsum is placed into the
        ' SQL as text.
        Dim StrSql As String = "Select 獎金規則明細.* From 獎金規則主表,獎金規則明細 Where (員工姓名 = '" & Replace(Pn, "'", "''") & "' ) And  (" & Tsum & " >=金額起 AND " & Tsum & " <=金額迄) AND  (獎金規則主表.單據編號=獎金規則明細.單據編號) "
        Try

            ' The flag chooses SqlClient with PrivomexSourceString as the connection string, or
            ' the Jet OLE DB provider with the same string as the data source.
            If SqlVerFlag Then
                Using Conn As New SqlClient.SqlConnection(PrivomexSourceString)
                    Conn.Open()
                    Dim cmd As New SqlClient.SqlCommand(StrSql, Conn)
                    cmd.ExecuteNonQuery()
                    Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' Only the first matching rule line is used; with no match, the row's cells
                    ' keep their earlier values.
                    If reader.Read Then
                        填入規則列(reader, CountIndex)
                    End If
                    Conn.Close()
                    reader = Nothing
                End Using
            Else
                Dim builder As New OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                Using Conn As New OleDb.OleDbConnection(builder.ConnectionString)
                    Conn.Open()
                    Dim cmd As New OleDb.OleDbCommand(StrSql, Conn)
                    Dim reader As OleDbDataReader = cmd.ExecuteReader
                    If reader.Read Then
                        填入規則列(reader, CountIndex)
                    End If
                    Conn.Close()
                    reader = Nothing
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the current document's header joined to its detail lines, with both tables qualified
    ''' as PrintWorks.dbo, and feeds the result to P011_CrystalReport1 before showing it in a modal
    ''' viewer.
    ''' </summary>
    Public Overrides Sub DoPrint()
        Dim Ds As New DataSet
        Dim SQL As String
        Dim Dt As DataTable

        SQL = "SELECT 獎金管理明細.項次, 獎金管理明細.員工姓名,獎金管理明細.業績, 獎金管理明細.計價方式,獎金管理明細.比率,獎金管理明細.提撥金額,獎金管理明細.業績獎金,獎金管理明細.備註,獎金管理明細.總序,獎金管理明細.單據編號,獎金管理主表.單據編號, 獎金管理主表.月份,獎金管理主表.FieldEnd, 獎金管理主表.建檔者, 獎金管理主表.建檔日期,獎金管理主表.修改者, 獎金管理主表.修改日期, 獎金管理主表.總序, 獎金管理主表.備註 " & _
              "FROM PrintWorks.dbo.獎金管理主表 獎金管理主表 INNER JOIN PrintWorks.dbo.獎金管理明細 獎金管理明細 ON 獎金管理主表.單據編號=獎金管理明細.單據編號 WHERE 獎金管理主表.單據編號 ='" & Replace(MyID, "'", "''") & "'"
        Dt = GetDataTable(SQL, Ds, "ListEdit")
        Dim rptDoc As New P011_CrystalReport1
        Dim objRepTitle As CrystalDecisions.CrystalReports.Engine.TextObject
        ' The report must contain a text object named CompanyText; it receives CompanyName1 before
        ' the data source is set.
        objRepTitle = rptDoc.ReportDefinition.ReportObjects("CompanyText")
        objRepTitle.Text = M001_StarModule.CompanyName1

        rptDoc.SetDataSource(Dt)
        Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = rptDoc
        ' The cursor is reset before ShowDialog, because the call blocks until the viewer closes.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Frm_DeliveryReport2.ShowDialog()

    End Sub

    ''' <summary>
    ''' Fills ComboBox5 with the distinct values of the column chosen in ComboBox4; an unlisted
    ''' choice exits and leaves ComboBox5's list as it was.
    ''' </summary>
    Public Overrides Sub 載入查詢條件()
        Dim Ds As New DataSet
        Dim SQL As String
        Dim Dt As DataTable
        Dim FieldName As String = 查詢欄位()
        If FieldName = "" Then
            Exit Sub
        End If
        SQL = "SELECT DISTINCT " & FieldName & " FROM 獎金管理主表"
        Dt = GetDataTable(SQL, Ds, "ListEdit")
        Me.ComboBox5.DataSource = Dt
        Me.ComboBox5.DisplayMember = FieldName

    End Sub

    ''' <summary>
    ''' Returns the trimmed ComboBox4 text only when it equals one of the listed items exactly
    ''' (case-sensitive), and returns an empty string otherwise; both 重新整理 and 載入查詢條件 treat that
    ''' empty string as no usable column.
    ''' </summary>
    Private Function 查詢欄位() As String
        Dim FieldName As String = Trim(Me.ComboBox4.Text)
        For Each Item As Object In Me.ComboBox4.Items
            If String.Equals(Item.ToString, FieldName) Then
                Return FieldName
            End If
        Next
        Return ""
    End Function

End Class
