Partial Class A000_FormBase
    Inherits System.Windows.Forms.Form

    'Windows Form 設計工具需要下列程序
    'Windows Form 設計工具可以使用下列程序進行修改。
    '請不要使用程式碼編輯器來進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(A000_FormBase))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dgListGrid = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.dgDeliveryList = New System.Windows.Forms.DataGridView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.DGDetails = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.LabSubpoenaNo = New System.Windows.Forms.Label
        Me.LabStockNo = New System.Windows.Forms.Label
        Me.LabReturnSum = New System.Windows.Forms.Label
        Me.LabSumTotal = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.lbTxt8 = New System.Windows.Forms.Label
        Me.txtBOX8 = New System.Windows.Forms.TextBox
        Me.lbTxt10 = New System.Windows.Forms.Label
        Me.txtBOX10 = New System.Windows.Forms.TextBox
        Me.lbTxt9 = New System.Windows.Forms.Label
        Me.txtBOX9 = New System.Windows.Forms.TextBox
        Me.lbTxt7 = New System.Windows.Forms.Label
        Me.txtBOX7 = New System.Windows.Forms.TextBox
        Me.lbTxt6 = New System.Windows.Forms.Label
        Me.txtBOX6 = New System.Windows.Forms.TextBox
        Me.txtBOX5 = New System.Windows.Forms.TextBox
        Me.txtBOX4 = New System.Windows.Forms.TextBox
        Me.txtBOX2 = New System.Windows.Forms.TextBox
        Me.txtBOX3 = New System.Windows.Forms.TextBox
        Me.txtBOX1 = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.lbTxt5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtInvoiceTypeStr = New System.Windows.Forms.TextBox
        Me.txtInvoiceTotalSum = New System.Windows.Forms.TextBox
        Me.txtTaxAmount = New System.Windows.Forms.TextBox
        Me.txtInvoiceAmount = New System.Windows.Forms.TextBox
        Me.txtTaxRatio = New System.Windows.Forms.TextBox
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox
        Me.txtInvoiceDate = New System.Windows.Forms.TextBox
        Me.txtTaxType = New System.Windows.Forms.TextBox
        Me.txtInvoiceType = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbTxt4 = New System.Windows.Forms.Label
        Me.lbTxt2 = New System.Windows.Forms.Label
        Me.lbTxt3 = New System.Windows.Forms.Label
        Me.lbTxt1 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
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
        Me.bnApplyfor = New System.Windows.Forms.ToolStripButton
        Me.bnApprov = New System.Windows.Forms.ToolStripButton
        Me.bnExit = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtModifyDate = New System.Windows.Forms.TextBox
        Me.txtCreateDate = New System.Windows.Forms.TextBox
        Me.txtModiftUser = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtModifyUser = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtCreateUser = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgDeliveryList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.DGDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGDetails)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgListGrid)
        Me.TabPage1.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgListGrid
        '
        Me.dgListGrid.AllowUserToAddRows = False
        Me.dgListGrid.AllowUserToDeleteRows = False
        Me.dgListGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dgListGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dgListGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgListGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgListGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgListGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgListGrid.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.dgListGrid, "dgListGrid")
        Me.dgListGrid.MultiSelect = False
        Me.dgListGrid.Name = "dgListGrid"
        Me.dgListGrid.ReadOnly = True
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgListGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgListGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgListGrid.RowTemplate.Height = 24
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel4.Controls.Add(Me.ComboBox5)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Controls.Add(Me.ComboBox4)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.DateTimePicker2)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.DateTimePicker1)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.ComboBox1)
        Me.Panel4.Controls.Add(Me.Label19)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {resources.GetString("ComboBox5.Items"), resources.GetString("ComboBox5.Items1"), resources.GetString("ComboBox5.Items2")})
        resources.ApplyResources(Me.ComboBox5, "ComboBox5")
        Me.ComboBox5.Name = "ComboBox5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {resources.GetString("ComboBox4.Items"), resources.GetString("ComboBox4.Items1"), resources.GetString("ComboBox4.Items2")})
        resources.ApplyResources(Me.ComboBox4, "ComboBox4")
        Me.ComboBox4.Name = "ComboBox4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'DateTimePicker2
        '
        resources.ApplyResources(Me.DateTimePicker2, "DateTimePicker2")
        Me.DateTimePicker2.Name = "DateTimePicker2"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2")})
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgDeliveryList)
        Me.TabPage3.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgDeliveryList
        '
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dgDeliveryList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.dgDeliveryList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgDeliveryList.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDeliveryList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgDeliveryList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDeliveryList.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.dgDeliveryList, "dgDeliveryList")
        Me.dgDeliveryList.Name = "dgDeliveryList"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDeliveryList.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgDeliveryList.RowTemplate.Height = 24
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel5.Controls.Add(Me.ComboBox3)
        Me.Panel5.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {resources.GetString("ComboBox3.Items"), resources.GetString("ComboBox3.Items1"), resources.GetString("ComboBox3.Items2")})
        resources.ApplyResources(Me.ComboBox3, "ComboBox3")
        Me.ComboBox3.Name = "ComboBox3"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'DGDetails
        '
        Me.DGDetails.AllowUserToResizeRows = False
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.DGDetails.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle25
        Me.DGDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGDetails.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGDetails.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGDetails.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGDetails.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DGDetails, "DGDetails")
        Me.DGDetails.Name = "DGDetails"
        Me.DGDetails.ReadOnly = True
        Me.DGDetails.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(232, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGDetails.RowTemplate.Height = 24
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.LabSubpoenaNo)
        Me.Panel2.Controls.Add(Me.LabStockNo)
        Me.Panel2.Controls.Add(Me.LabReturnSum)
        Me.Panel2.Controls.Add(Me.LabSumTotal)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Name = "Label15"
        '
        'LabSubpoenaNo
        '
        resources.ApplyResources(Me.LabSubpoenaNo, "LabSubpoenaNo")
        Me.LabSubpoenaNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabSubpoenaNo.Name = "LabSubpoenaNo"
        '
        'LabStockNo
        '
        resources.ApplyResources(Me.LabStockNo, "LabStockNo")
        Me.LabStockNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabStockNo.Name = "LabStockNo"
        '
        'LabReturnSum
        '
        resources.ApplyResources(Me.LabReturnSum, "LabReturnSum")
        Me.LabReturnSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabReturnSum.Name = "LabReturnSum"
        '
        'LabSumTotal
        '
        resources.ApplyResources(Me.LabSumTotal, "LabSumTotal")
        Me.LabSumTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabSumTotal.Name = "LabSumTotal"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Name = "Label16"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.lbTxt8)
        Me.Panel1.Controls.Add(Me.txtBOX8)
        Me.Panel1.Controls.Add(Me.lbTxt10)
        Me.Panel1.Controls.Add(Me.txtBOX10)
        Me.Panel1.Controls.Add(Me.lbTxt9)
        Me.Panel1.Controls.Add(Me.txtBOX9)
        Me.Panel1.Controls.Add(Me.lbTxt7)
        Me.Panel1.Controls.Add(Me.txtBOX7)
        Me.Panel1.Controls.Add(Me.lbTxt6)
        Me.Panel1.Controls.Add(Me.txtBOX6)
        Me.Panel1.Controls.Add(Me.txtBOX5)
        Me.Panel1.Controls.Add(Me.txtBOX4)
        Me.Panel1.Controls.Add(Me.txtBOX2)
        Me.Panel1.Controls.Add(Me.txtBOX3)
        Me.Panel1.Controls.Add(Me.txtBOX1)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.lbTxt5)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lbTxt4)
        Me.Panel1.Controls.Add(Me.lbTxt2)
        Me.Panel1.Controls.Add(Me.lbTxt3)
        Me.Panel1.Controls.Add(Me.lbTxt1)
        Me.Panel1.Controls.Add(Me.Label0)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Name = "ComboBox2"
        '
        'lbTxt8
        '
        resources.ApplyResources(Me.lbTxt8, "lbTxt8")
        Me.lbTxt8.Name = "lbTxt8"
        '
        'txtBOX8
        '
        resources.ApplyResources(Me.txtBOX8, "txtBOX8")
        Me.txtBOX8.Name = "txtBOX8"
        '
        'lbTxt10
        '
        resources.ApplyResources(Me.lbTxt10, "lbTxt10")
        Me.lbTxt10.Name = "lbTxt10"
        '
        'txtBOX10
        '
        resources.ApplyResources(Me.txtBOX10, "txtBOX10")
        Me.txtBOX10.Name = "txtBOX10"
        '
        'lbTxt9
        '
        resources.ApplyResources(Me.lbTxt9, "lbTxt9")
        Me.lbTxt9.Name = "lbTxt9"
        '
        'txtBOX9
        '
        resources.ApplyResources(Me.txtBOX9, "txtBOX9")
        Me.txtBOX9.Name = "txtBOX9"
        '
        'lbTxt7
        '
        resources.ApplyResources(Me.lbTxt7, "lbTxt7")
        Me.lbTxt7.Name = "lbTxt7"
        '
        'txtBOX7
        '
        resources.ApplyResources(Me.txtBOX7, "txtBOX7")
        Me.txtBOX7.Name = "txtBOX7"
        '
        'lbTxt6
        '
        resources.ApplyResources(Me.lbTxt6, "lbTxt6")
        Me.lbTxt6.Name = "lbTxt6"
        '
        'txtBOX6
        '
        resources.ApplyResources(Me.txtBOX6, "txtBOX6")
        Me.txtBOX6.Name = "txtBOX6"
        '
        'txtBOX5
        '
        resources.ApplyResources(Me.txtBOX5, "txtBOX5")
        Me.txtBOX5.Name = "txtBOX5"
        '
        'txtBOX4
        '
        resources.ApplyResources(Me.txtBOX4, "txtBOX4")
        Me.txtBOX4.Name = "txtBOX4"
        '
        'txtBOX2
        '
        resources.ApplyResources(Me.txtBOX2, "txtBOX2")
        Me.txtBOX2.Name = "txtBOX2"
        '
        'txtBOX3
        '
        resources.ApplyResources(Me.txtBOX3, "txtBOX3")
        Me.txtBOX3.Name = "txtBOX3"
        '
        'txtBOX1
        '
        resources.ApplyResources(Me.txtBOX1, "txtBOX1")
        Me.txtBOX1.Name = "txtBOX1"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtID, "txtID")
        Me.txtID.ForeColor = System.Drawing.Color.Blue
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        '
        'lbTxt5
        '
        resources.ApplyResources(Me.lbTxt5, "lbTxt5")
        Me.lbTxt5.Name = "lbTxt5"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtInvoiceTypeStr)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceTotalSum)
        Me.GroupBox1.Controls.Add(Me.txtTaxAmount)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceAmount)
        Me.GroupBox1.Controls.Add(Me.txtTaxRatio)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceNo)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceDate)
        Me.GroupBox1.Controls.Add(Me.txtTaxType)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceType)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtInvoiceTypeStr
        '
        resources.ApplyResources(Me.txtInvoiceTypeStr, "txtInvoiceTypeStr")
        Me.txtInvoiceTypeStr.Name = "txtInvoiceTypeStr"
        '
        'txtInvoiceTotalSum
        '
        resources.ApplyResources(Me.txtInvoiceTotalSum, "txtInvoiceTotalSum")
        Me.txtInvoiceTotalSum.Name = "txtInvoiceTotalSum"
        Me.txtInvoiceTotalSum.ReadOnly = True
        '
        'txtTaxAmount
        '
        resources.ApplyResources(Me.txtTaxAmount, "txtTaxAmount")
        Me.txtTaxAmount.Name = "txtTaxAmount"
        Me.txtTaxAmount.ReadOnly = True
        '
        'txtInvoiceAmount
        '
        resources.ApplyResources(Me.txtInvoiceAmount, "txtInvoiceAmount")
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        '
        'txtTaxRatio
        '
        resources.ApplyResources(Me.txtTaxRatio, "txtTaxRatio")
        Me.txtTaxRatio.Name = "txtTaxRatio"
        '
        'txtInvoiceNo
        '
        resources.ApplyResources(Me.txtInvoiceNo, "txtInvoiceNo")
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        '
        'txtInvoiceDate
        '
        resources.ApplyResources(Me.txtInvoiceDate, "txtInvoiceDate")
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        '
        'txtTaxType
        '
        resources.ApplyResources(Me.txtTaxType, "txtTaxType")
        Me.txtTaxType.Name = "txtTaxType"
        '
        'txtInvoiceType
        '
        resources.ApplyResources(Me.txtInvoiceType, "txtInvoiceType")
        Me.txtInvoiceType.Name = "txtInvoiceType"
        Me.txtInvoiceType.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lbTxt4
        '
        resources.ApplyResources(Me.lbTxt4, "lbTxt4")
        Me.lbTxt4.Name = "lbTxt4"
        '
        'lbTxt2
        '
        resources.ApplyResources(Me.lbTxt2, "lbTxt2")
        Me.lbTxt2.Name = "lbTxt2"
        '
        'lbTxt3
        '
        resources.ApplyResources(Me.lbTxt3, "lbTxt3")
        Me.lbTxt3.Name = "lbTxt3"
        '
        'lbTxt1
        '
        resources.ApplyResources(Me.lbTxt1, "lbTxt1")
        Me.lbTxt1.Name = "lbTxt1"
        '
        'Label0
        '
        resources.ApplyResources(Me.Label0, "Label0")
        Me.Label0.Name = "Label0"
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        resources.ApplyResources(Me.BindingNavigator1, "BindingNavigator1")
        Me.BindingNavigator1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bnList, Me.bnAddNew, Me.bnEdit, Me.bnDelete, Me.bnPrint, Me.bnSave, Me.bnCancel, Me.bnSeparator1, Me.bnMoveFirst, Me.bnMovePrevious, Me.ToolStripLabel1, Me.bnSeparator2, Me.bnPosition, Me.bnSeparator3, Me.bnMoveNext, Me.bnMoveLast, Me.bnSeparator4, Me.bnApplyfor, Me.bnApprov, Me.bnExit, Me.toolStripSeparator})
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.ShowItemToolTips = False
        '
        'bnList
        '
        Me.bnList.Image = My.Resources.Resources.copy_32
        resources.ApplyResources(Me.bnList, "bnList")
        Me.bnList.Name = "bnList"
        '
        'bnAddNew
        '
        Me.bnAddNew.Image = My.Resources.Resources.add_321
        resources.ApplyResources(Me.bnAddNew, "bnAddNew")
        Me.bnAddNew.Name = "bnAddNew"
        '
        'bnEdit
        '
        Me.bnEdit.Image = My.Resources.Resources.Applications
        resources.ApplyResources(Me.bnEdit, "bnEdit")
        Me.bnEdit.Name = "bnEdit"
        '
        'bnDelete
        '
        Me.bnDelete.Image = My.Resources.Resources.trash_321
        resources.ApplyResources(Me.bnDelete, "bnDelete")
        Me.bnDelete.Name = "bnDelete"
        '
        'bnPrint
        '
        Me.bnPrint.Image = My.Resources.Resources.print_32
        resources.ApplyResources(Me.bnPrint, "bnPrint")
        Me.bnPrint.Name = "bnPrint"
        '
        'bnSave
        '
        Me.bnSave.Image = My.Resources.Resources.save_32
        resources.ApplyResources(Me.bnSave, "bnSave")
        Me.bnSave.Name = "bnSave"
        '
        'bnCancel
        '
        Me.bnCancel.Image = My.Resources.Resources.undo_321
        resources.ApplyResources(Me.bnCancel, "bnCancel")
        Me.bnCancel.Name = "bnCancel"
        '
        'bnSeparator1
        '
        Me.bnSeparator1.Name = "bnSeparator1"
        resources.ApplyResources(Me.bnSeparator1, "bnSeparator1")
        '
        'bnMoveFirst
        '
        Me.bnMoveFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveFirst.Image = My.Resources.Resources.arrow_backc_323
        Me.bnMoveFirst.Name = "bnMoveFirst"
        resources.ApplyResources(Me.bnMoveFirst, "bnMoveFirst")
        '
        'bnMovePrevious
        '
        Me.bnMovePrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMovePrevious.Image = My.Resources.Resources.arrow_back_322b
        Me.bnMovePrevious.Name = "bnMovePrevious"
        resources.ApplyResources(Me.bnMovePrevious, "bnMovePrevious")
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.MediumBlue
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'bnSeparator2
        '
        Me.bnSeparator2.Name = "bnSeparator2"
        resources.ApplyResources(Me.bnSeparator2, "bnSeparator2")
        '
        'bnPosition
        '
        resources.ApplyResources(Me.bnPosition, "bnPosition")
        Me.bnPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.bnPosition.Name = "bnPosition"
        '
        'bnSeparator3
        '
        Me.bnSeparator3.Name = "bnSeparator3"
        resources.ApplyResources(Me.bnSeparator3, "bnSeparator3")
        '
        'bnMoveNext
        '
        Me.bnMoveNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.bnMoveNext, "bnMoveNext")
        Me.bnMoveNext.Name = "bnMoveNext"
        '
        'bnMoveLast
        '
        Me.bnMoveLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.bnMoveLast, "bnMoveLast")
        Me.bnMoveLast.Name = "bnMoveLast"
        '
        'bnSeparator4
        '
        Me.bnSeparator4.Name = "bnSeparator4"
        resources.ApplyResources(Me.bnSeparator4, "bnSeparator4")
        '
        'bnApplyfor
        '
        Me.bnApplyfor.Image = My.Resources.Resources.folder_mail
        resources.ApplyResources(Me.bnApplyfor, "bnApplyfor")
        Me.bnApplyfor.Name = "bnApplyfor"
        '
        'bnApprov
        '
        Me.bnApprov.Image = My.Resources.Resources.applications_321
        resources.ApplyResources(Me.bnApprov, "bnApprov")
        Me.bnApprov.Name = "bnApprov"
        '
        'bnExit
        '
        Me.bnExit.Image = My.Resources.Resources.home_32
        resources.ApplyResources(Me.bnExit, "bnExit")
        Me.bnExit.Name = "bnExit"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtModifyDate)
        Me.Panel3.Controls.Add(Me.txtCreateDate)
        Me.Panel3.Controls.Add(Me.txtModiftUser)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.txtModifyUser)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.TxtCreateUser)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'txtModifyDate
        '
        Me.txtModifyDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModifyDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtModifyDate, "txtModifyDate")
        Me.txtModifyDate.Name = "txtModifyDate"
        Me.txtModifyDate.ReadOnly = True
        Me.txtModifyDate.TabStop = False
        '
        'txtCreateDate
        '
        Me.txtCreateDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCreateDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtCreateDate, "txtCreateDate")
        Me.txtCreateDate.Name = "txtCreateDate"
        Me.txtCreateDate.ReadOnly = True
        Me.txtCreateDate.TabStop = False
        '
        'txtModiftUser
        '
        Me.txtModiftUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModiftUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtModiftUser, "txtModiftUser")
        Me.txtModiftUser.Name = "txtModiftUser"
        Me.txtModiftUser.ReadOnly = True
        Me.txtModiftUser.TabStop = False
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.Name = "Label26"
        '
        'txtModifyUser
        '
        Me.txtModifyUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModifyUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtModifyUser, "txtModifyUser")
        Me.txtModifyUser.Name = "txtModifyUser"
        Me.txtModifyUser.TabStop = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.Name = "Label25"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Name = "Label23"
        '
        'TxtCreateUser
        '
        Me.TxtCreateUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtCreateUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TxtCreateUser, "TxtCreateUser")
        Me.TxtCreateUser.Name = "TxtCreateUser"
        Me.TxtCreateUser.ReadOnly = True
        Me.TxtCreateUser.TabStop = False
        '
        'A000_FormBase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "A000_FormBase"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgDeliveryList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DGDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
