Partial Class F011A_獎金管理
    Inherits System.Windows.Forms.Form

    'Windows Form 設計工具所需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.bnList = New System.Windows.Forms.ToolStripButton
        Me.bnAddNew = New System.Windows.Forms.ToolStripButton
        Me.bnEdit = New System.Windows.Forms.ToolStripButton
        Me.bnDelete = New System.Windows.Forms.ToolStripButton
        Me.bnPrint = New System.Windows.Forms.ToolStripButton
        Me.bnSave = New System.Windows.Forms.ToolStripButton
        Me.bnCancel = New System.Windows.Forms.ToolStripButton
        Me.bnSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.bnMoveFirst = New System.Windows.Forms.ToolStripButton
        Me.bnMovePrevious = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.bnSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.bnPosition = New System.Windows.Forms.ToolStripTextBox
        Me.bnSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.bnMoveNext = New System.Windows.Forms.ToolStripButton
        Me.bnMoveLast = New System.Windows.Forms.ToolStripButton
        Me.bnSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.bnExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dgListGrid = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.DGDetails = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.LabSumTotal = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LabReturnSum = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.LabStockNo = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.LabSubpoenaNo = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPayMonth = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtExplain = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtCreateUser = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCreateDate = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtModiftUser = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtModifyDate = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'BindingNavigator1: text buttons only; the navigator's own standard items are not used.
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bnList, Me.bnAddNew, Me.bnEdit, Me.bnDelete, Me.bnPrint, Me.bnSave, Me.bnCancel, Me.bnSeparator1, Me.bnMoveFirst, Me.bnMovePrevious, Me.bnSeparator2, Me.ToolStripLabel1, Me.bnPosition, Me.bnSeparator3, Me.bnMoveNext, Me.bnMoveLast, Me.bnSeparator4, Me.bnExit, Me.ToolStripSeparator1})
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.bnList.Name = "bnList"
        Me.bnList.Text = "清單"
        Me.bnAddNew.Name = "bnAddNew"
        Me.bnAddNew.Text = "新增"
        Me.bnEdit.Name = "bnEdit"
        Me.bnEdit.Text = "修改"
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Text = "刪除"
        Me.bnPrint.Name = "bnPrint"
        Me.bnPrint.Text = "列印"
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Text = "存檔"
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Text = "取消"
        Me.bnMoveFirst.Name = "bnMoveFirst"
        Me.bnMoveFirst.Text = "第一筆"
        Me.bnMovePrevious.Name = "bnMovePrevious"
        Me.bnMovePrevious.Text = "上一筆"
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "單據編號"
        Me.bnPosition.Name = "bnPosition"
        Me.bnPosition.Size = New System.Drawing.Size(100, 25)
        Me.bnMoveNext.Name = "bnMoveNext"
        Me.bnMoveNext.Text = "下一筆"
        Me.bnMoveLast.Name = "bnMoveLast"
        Me.bnMoveLast.Text = "最後一筆"
        Me.bnExit.Name = "bnExit"
        Me.bnExit.Text = "離開"
        '
        'SplitContainer1: the list on the left, the document on the right
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGDetails)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 496)
        Me.SplitContainer1.SplitterDistance = 300
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Controls.Add(Me.dgListGrid)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "獎金清單"
        Me.dgListGrid.AllowUserToAddRows = False
        Me.dgListGrid.AllowUserToDeleteRows = False
        Me.dgListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgListGrid.Name = "dgListGrid"
        Me.dgListGrid.ReadOnly = True
        Me.dgListGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Panel4: the list's order, and the refresh button; the date range is not used by this screen
        '
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.ComboBox1)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.DateTimePicker1)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.DateTimePicker2)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Controls.Add(Me.ComboBox3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(292, 34)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 10)
        Me.Label19.Text = "排序"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(40, 6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(110, 20)
        Me.Button2.Location = New System.Drawing.Point(160, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.Text = "重新整理"
        Me.Label20.Visible = False
        Me.DateTimePicker1.Visible = False
        Me.Label21.Visible = False
        Me.DateTimePicker2.Visible = False
        Me.Label2.Visible = False
        Me.TextBox1.Visible = False
        Me.ComboBox3.Visible = False
        '
        'DGDetails: the bonus lines, bound to table Details by column name
        '
        Me.DGDetails.AutoGenerateColumns = False
        For Each ColName As String In New String() {"項次", "員工姓名", "業績", "計價方式", "比率", "提撥金額", "業績獎金", "團體獎金", "備註", "單據編號", "總序"}
            Me.DGDetails.Columns.Add(ColName, ColName)
            Me.DGDetails.Columns(ColName).DataPropertyName = ColName
        Next
        For Each ColName As String In New String() {"項次", "計價方式", "比率", "提撥金額", "業績獎金", "團體獎金"}
            Me.DGDetails.Columns(ColName).ReadOnly = True
        Next
        Me.DGDetails.Columns("單據編號").Visible = False
        Me.DGDetails.Columns("總序").Visible = False
        Me.DGDetails.Dock = System.Windows.Forms.DockStyle.Fill
        ' Mono-only: no new-row placeholder, Mono's grid loses the lines typed into it; 新增空白行 adds the line to type into.
        Me.DGDetails.AllowUserToAddRows = False
        Me.DGDetails.Name = "DGDetails"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Visible = False
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Visible = False
        '
        'Panel2: totals of sales, provision and bonus
        '
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.LabSumTotal)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.LabReturnSum)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.LabStockNo)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.LabSubpoenaNo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(680, 30)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 9)
        Me.Label15.Text = "業績合計"
        Me.LabSumTotal.Location = New System.Drawing.Point(70, 9)
        Me.LabSumTotal.Name = "LabSumTotal"
        Me.LabSumTotal.Size = New System.Drawing.Size(100, 15)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(180, 9)
        Me.Label16.Text = "提撥合計"
        Me.LabReturnSum.Location = New System.Drawing.Point(244, 9)
        Me.LabReturnSum.Name = "LabReturnSum"
        Me.LabReturnSum.Size = New System.Drawing.Size(100, 15)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(354, 9)
        Me.Label17.Text = "業績獎金合計"
        Me.LabStockNo.Location = New System.Drawing.Point(440, 9)
        Me.LabStockNo.Name = "LabStockNo"
        Me.LabStockNo.Size = New System.Drawing.Size(100, 15)
        Me.Label18.Visible = False
        Me.LabSubpoenaNo.Visible = False
        '
        'Panel1: the document's header
        '
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtPayMonth)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtExplain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 64)
        Me.ComboBox2.Visible = False
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Text = "單據編號"
        Me.txtID.Location = New System.Drawing.Point(70, 6)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(120, 22)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(210, 10)
        Me.Label5.Text = "月份"
        Me.txtPayMonth.Location = New System.Drawing.Point(250, 6)
        Me.txtPayMonth.Name = "txtPayMonth"
        Me.txtPayMonth.Size = New System.Drawing.Size(80, 22)
        Me.ToolTip1.SetToolTip(Me.txtPayMonth, "yyyyMM，連按兩下填入本月")
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 38)
        Me.Label6.Text = "備註"
        Me.txtExplain.Location = New System.Drawing.Point(70, 34)
        Me.txtExplain.Name = "txtExplain"
        Me.txtExplain.Size = New System.Drawing.Size(400, 22)
        '
        'Panel3: who made and changed the document, and when
        '
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.TxtCreateUser)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.txtCreateDate)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.txtModiftUser)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.txtModifyDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(984, 30)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 8)
        Me.Label23.Text = "建檔者"
        Me.TxtCreateUser.Location = New System.Drawing.Point(60, 4)
        Me.TxtCreateUser.ReadOnly = True
        Me.TxtCreateUser.Size = New System.Drawing.Size(90, 22)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(160, 8)
        Me.Label24.Text = "建檔日期"
        Me.txtCreateDate.Location = New System.Drawing.Point(224, 4)
        Me.txtCreateDate.ReadOnly = True
        Me.txtCreateDate.Size = New System.Drawing.Size(90, 22)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(324, 8)
        Me.Label25.Text = "修改者"
        Me.txtModiftUser.Location = New System.Drawing.Point(378, 4)
        Me.txtModiftUser.ReadOnly = True
        Me.txtModiftUser.Size = New System.Drawing.Size(90, 22)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(478, 8)
        Me.Label26.Text = "修改日期"
        Me.txtModifyDate.Location = New System.Drawing.Point(542, 4)
        Me.txtModifyDate.ReadOnly = True
        Me.txtModifyDate.Size = New System.Drawing.Size(90, 22)
        '
        'F011A_獎金管理
        '
        Me.ClientSize = New System.Drawing.Size(984, 551)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Name = "F011A_獎金管理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "獎金管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtExplain As System.Windows.Forms.TextBox
    Friend WithEvents txtPayMonth As System.Windows.Forms.TextBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents dgListGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LabSumTotal As System.Windows.Forms.Label
    Friend WithEvents LabReturnSum As System.Windows.Forms.Label
    Friend WithEvents LabStockNo As System.Windows.Forms.Label
    Friend WithEvents txtModifyDate As System.Windows.Forms.TextBox
    Friend WithEvents TxtCreateUser As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Private WithEvents txtCreateDate As System.Windows.Forms.TextBox
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtModiftUser As System.Windows.Forms.TextBox
    Friend WithEvents bnList As System.Windows.Forms.ToolStripButton
    Private WithEvents bnAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnMoveFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnMovePrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents bnSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnPosition As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents bnSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnMoveNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnMoveLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
