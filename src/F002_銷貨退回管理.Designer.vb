<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F002_銷貨退回管理
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    'Windows Form 設計工具需要下列程序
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
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.dgDeliveryList = New System.Windows.Forms.DataGridView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSalseName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPayMonth = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDeliveryNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExplain = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtInvoiceTypeStr = New System.Windows.Forms.TextBox
        Me.txtInvoiceType = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTaxType = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTaxRatio = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtInvoiceDate = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtInvoiceAmount = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTaxAmount = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtInvoiceTotalSum = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtCreateUser = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCreateDate = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtModifyUser = New System.Windows.Forms.TextBox
        Me.txtModiftUser = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtModifyDate = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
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
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bnList, Me.bnAddNew, Me.bnEdit, Me.bnDelete, Me.bnPrint, Me.bnSave, Me.bnCancel, Me.bnSeparator1, Me.bnMoveFirst, Me.bnMovePrevious, Me.ToolStripLabel1, Me.bnSeparator2, Me.bnPosition, Me.bnSeparator3, Me.bnMoveNext, Me.bnMoveLast, Me.bnSeparator4, Me.bnExit})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.Size = New System.Drawing.Size(1000, 25)
        Me.BindingNavigator1.TabIndex = 0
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
        Me.bnSeparator1.Name = "bnSeparator1"
        Me.bnMoveFirst.Name = "bnMoveFirst"
        Me.bnMoveFirst.Text = "第一筆"
        Me.bnMovePrevious.Name = "bnMovePrevious"
        Me.bnMovePrevious.Text = "上一筆"
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.MediumBlue
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "退貨單號"
        Me.bnSeparator2.Name = "bnSeparator2"
        Me.bnPosition.Name = "bnPosition"
        Me.bnPosition.Size = New System.Drawing.Size(100, 25)
        Me.bnSeparator3.Name = "bnSeparator3"
        Me.bnMoveNext.Name = "bnMoveNext"
        Me.bnMoveNext.Text = "下一筆"
        Me.bnMoveLast.Name = "bnMoveLast"
        Me.bnMoveLast.Text = "最後一筆"
        Me.bnSeparator4.Name = "bnSeparator4"
        Me.bnExit.Name = "bnExit"
        Me.bnExit.Text = "離開"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGDetails)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 593)
        Me.SplitContainer1.SplitterDistance = 330
        Me.SplitContainer1.TabIndex = 1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(330, 593)
        Me.TabControl1.TabIndex = 0
        Me.TabPage1.Controls.Add(Me.dgListGrid)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "退貨清單"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.dgListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgListGrid.Name = "dgListGrid"
        Me.dgListGrid.ReadOnly = True
        Me.dgListGrid.TabIndex = 1
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.ComboBox1)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.DateTimePicker1)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.DateTimePicker2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(322, 64)
        Me.Panel4.TabIndex = 0
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "排序"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"退貨單號", "客戶", "退貨日期"})
        Me.ComboBox1.Location = New System.Drawing.Point(50, 6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox1.TabIndex = 0
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "日期"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(50, 34)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 22)
        Me.DateTimePicker1.TabIndex = 1
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(164, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "至"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(186, 34)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(110, 22)
        Me.DateTimePicker2.TabIndex = 2
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage3.Controls.Add(Me.dgDeliveryList)
        Me.TabPage3.Controls.Add(Me.Panel5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.dgDeliveryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDeliveryList.Name = "dgDeliveryList"
        Me.dgDeliveryList.ReadOnly = True
        Me.dgDeliveryList.TabIndex = 1
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.ComboBox3)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(322, 34)
        Me.Panel5.TabIndex = 0
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 9)
        Me.Label28.Name = "Label28"
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(50, 6)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox3.TabIndex = 0
        Me.DGDetails.AllowUserToAddRows = False
        Me.DGDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGDetails.Name = "DGDetails"
        Me.DGDetails.ReadOnly = True
        Me.DGDetails.TabIndex = 2
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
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
        Me.Panel2.Size = New System.Drawing.Size(666, 32)
        Me.Panel2.TabIndex = 1
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "合計金額"
        Me.LabSumTotal.Location = New System.Drawing.Point(70, 9)
        Me.LabSumTotal.Name = "LabSumTotal"
        Me.LabSumTotal.Size = New System.Drawing.Size(90, 15)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(170, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "退貨總額"
        Me.LabReturnSum.Location = New System.Drawing.Point(232, 9)
        Me.LabReturnSum.Name = "LabReturnSum"
        Me.LabReturnSum.Size = New System.Drawing.Size(90, 15)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(332, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "入庫單號"
        Me.LabStockNo.Location = New System.Drawing.Point(394, 9)
        Me.LabStockNo.Name = "LabStockNo"
        Me.LabStockNo.Size = New System.Drawing.Size(90, 15)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(494, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "傳票單號"
        Me.LabSubpoenaNo.Location = New System.Drawing.Point(556, 9)
        Me.LabSubpoenaNo.Name = "LabSubpoenaNo"
        Me.LabSubpoenaNo.Size = New System.Drawing.Size(90, 15)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtCustomerName)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtSalseName)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtPayMonth)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtDeliveryNo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtExplain)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(666, 200)
        Me.Panel1.TabIndex = 0
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(80, 38)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(150, 20)
        Me.ComboBox2.TabIndex = 20
        Me.ComboBox2.Visible = False
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "退貨單號"
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtID.Location = New System.Drawing.Point(80, 10)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(150, 22)
        Me.txtID.TabIndex = 0
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "客戶"
        Me.txtCustomerName.Location = New System.Drawing.Point(80, 38)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(150, 22)
        Me.txtCustomerName.TabIndex = 1
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "業務"
        Me.txtSalseName.Location = New System.Drawing.Point(80, 66)
        Me.txtSalseName.Name = "txtSalseName"
        Me.txtSalseName.Size = New System.Drawing.Size(150, 22)
        Me.txtSalseName.TabIndex = 2
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "結帳月份"
        Me.txtPayMonth.Location = New System.Drawing.Point(80, 94)
        Me.txtPayMonth.Name = "txtPayMonth"
        Me.txtPayMonth.Size = New System.Drawing.Size(150, 22)
        Me.txtPayMonth.TabIndex = 3
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "銷貨單號"
        Me.txtDeliveryNo.Location = New System.Drawing.Point(80, 122)
        Me.txtDeliveryNo.Name = "txtDeliveryNo"
        Me.txtDeliveryNo.Size = New System.Drawing.Size(150, 22)
        Me.txtDeliveryNo.TabIndex = 4
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "說明"
        Me.txtExplain.Location = New System.Drawing.Point(80, 150)
        Me.txtExplain.Name = "txtExplain"
        Me.txtExplain.Size = New System.Drawing.Size(570, 22)
        Me.txtExplain.TabIndex = 6
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceTypeStr)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceType)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtTaxType)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtTaxRatio)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceDate)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceNo)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceAmount)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtTaxAmount)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceTotalSum)
        Me.GroupBox1.Location = New System.Drawing.Point(245, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 140)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "發票"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "發票種類"
        Me.txtInvoiceTypeStr.Location = New System.Drawing.Point(70, 20)
        Me.txtInvoiceTypeStr.Name = "txtInvoiceTypeStr"
        Me.txtInvoiceTypeStr.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceTypeStr.TabIndex = 0
        Me.txtInvoiceType.Location = New System.Drawing.Point(172, 20)
        Me.txtInvoiceType.Name = "txtInvoiceType"
        Me.txtInvoiceType.ReadOnly = True
        Me.txtInvoiceType.Size = New System.Drawing.Size(24, 22)
        Me.txtInvoiceType.TabStop = False
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "稅別"
        Me.txtTaxType.Location = New System.Drawing.Point(70, 48)
        Me.txtTaxType.Name = "txtTaxType"
        Me.txtTaxType.Size = New System.Drawing.Size(126, 22)
        Me.txtTaxType.TabIndex = 1
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "稅率(%)"
        Me.txtTaxRatio.Location = New System.Drawing.Point(70, 76)
        Me.txtTaxRatio.Name = "txtTaxRatio"
        Me.txtTaxRatio.Size = New System.Drawing.Size(126, 22)
        Me.txtTaxRatio.TabIndex = 2
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 107)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "發票日期"
        Me.txtInvoiceDate.Location = New System.Drawing.Point(70, 104)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.Size = New System.Drawing.Size(126, 22)
        Me.txtInvoiceDate.TabIndex = 3
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(210, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "發票號碼"
        Me.txtInvoiceNo.Location = New System.Drawing.Point(272, 20)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(126, 22)
        Me.txtInvoiceNo.TabIndex = 4
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(210, 51)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "發票金額"
        Me.txtInvoiceAmount.Location = New System.Drawing.Point(272, 48)
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        Me.txtInvoiceAmount.Size = New System.Drawing.Size(126, 22)
        Me.txtInvoiceAmount.TabIndex = 5
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(210, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "稅額"
        Me.txtTaxAmount.Location = New System.Drawing.Point(272, 76)
        Me.txtTaxAmount.Name = "txtTaxAmount"
        Me.txtTaxAmount.ReadOnly = True
        Me.txtTaxAmount.Size = New System.Drawing.Size(126, 22)
        Me.txtTaxAmount.TabIndex = 6
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(210, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "發票總額"
        Me.txtInvoiceTotalSum.Location = New System.Drawing.Point(272, 104)
        Me.txtInvoiceTotalSum.Name = "txtInvoiceTotalSum"
        Me.txtInvoiceTotalSum.ReadOnly = True
        Me.txtInvoiceTotalSum.Size = New System.Drawing.Size(126, 22)
        Me.txtInvoiceTotalSum.TabIndex = 7
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.TxtCreateUser)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.txtCreateDate)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.txtModifyUser)
        Me.Panel3.Controls.Add(Me.txtModiftUser)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.txtModifyDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 32)
        Me.Panel3.TabIndex = 2
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "建檔人"
        Me.TxtCreateUser.Location = New System.Drawing.Point(60, 5)
        Me.TxtCreateUser.Name = "TxtCreateUser"
        Me.TxtCreateUser.ReadOnly = True
        Me.TxtCreateUser.Size = New System.Drawing.Size(100, 22)
        Me.TxtCreateUser.TabStop = False
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(170, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "建檔日期"
        Me.txtCreateDate.Location = New System.Drawing.Point(232, 5)
        Me.txtCreateDate.Name = "txtCreateDate"
        Me.txtCreateDate.ReadOnly = True
        Me.txtCreateDate.Size = New System.Drawing.Size(100, 22)
        Me.txtCreateDate.TabStop = False
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(342, 9)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "修改人"
        Me.txtModifyUser.Location = New System.Drawing.Point(394, 5)
        Me.txtModifyUser.Name = "txtModifyUser"
        Me.txtModifyUser.ReadOnly = True
        Me.txtModifyUser.Size = New System.Drawing.Size(100, 22)
        Me.txtModifyUser.TabStop = False
        Me.txtModiftUser.Location = New System.Drawing.Point(394, 5)
        Me.txtModiftUser.Name = "txtModiftUser"
        Me.txtModiftUser.ReadOnly = True
        Me.txtModiftUser.Size = New System.Drawing.Size(100, 22)
        Me.txtModiftUser.TabStop = False
        Me.txtModiftUser.Visible = False
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(504, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "修改日期"
        Me.txtModifyDate.Location = New System.Drawing.Point(566, 5)
        Me.txtModifyDate.Name = "txtModifyDate"
        Me.txtModifyDate.ReadOnly = True
        Me.txtModifyDate.Size = New System.Drawing.Size(100, 22)
        Me.txtModifyDate.TabStop = False
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.TabIndex = 3
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1000, 672)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Name = "F002_銷貨退回管理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "銷貨退回管理"
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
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
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtInvoiceTypeStr As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgDeliveryList As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label15 As System.Windows.Forms.Label

    Private dtBrowse As System.Data.DataTable
    Private dtDetails As System.Data.DataTable
    Private dtDeliveryBrowse As System.Data.DataTable
    Private DtEdit As System.Data.DataTable
    Private MyId As String
    Private OldID As String
    Private MainBuilder As System.Data.SqlClient.SqlCommandBuilder
    Private DetilBuilder As System.Data.SqlClient.SqlCommandBuilder
    Private rel As System.Data.DataRelation
    Private NowTextBox As System.Windows.Forms.TextBox

End Class
