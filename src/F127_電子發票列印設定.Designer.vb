Partial Class F127_電子發票列印設定

    Inherits System.Windows.Forms.Form

    'NOTE: 以下為 Windows Form 設計工具所需的程序
    'NOTE: 可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F127_電子發票列印設定))
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.bnList = New System.Windows.Forms.ToolStripButton()
        Me.bnAddNew = New System.Windows.Forms.ToolStripButton()
        Me.bnEdit = New System.Windows.Forms.ToolStripButton()
        Me.bnDelete = New System.Windows.Forms.ToolStripButton()
        Me.bnPrint = New System.Windows.Forms.ToolStripButton()
        Me.bnSave = New System.Windows.Forms.ToolStripButton()
        Me.bnCancel = New System.Windows.Forms.ToolStripButton()
        Me.bnSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnMoveFirst = New System.Windows.Forms.ToolStripButton()
        Me.bnMovePrevious = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.bnSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnPosition = New System.Windows.Forms.ToolStripTextBox()
        Me.bnSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnMoveNext = New System.Windows.Forms.ToolStripButton()
        Me.bnMoveLast = New System.Windows.Forms.ToolStripButton()
        Me.bnSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnApplyfor = New System.Windows.Forms.ToolStripButton()
        Me.bnApprov = New System.Windows.Forms.ToolStripButton()
        Me.bnExit = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtModifyDate = New System.Windows.Forms.TextBox()
        Me.txtCreateDate = New System.Windows.Forms.TextBox()
        Me.txtModiftUser = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtModifyUser = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtCreateUser = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgListGrid = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CombSort = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextPaper_Distance = New System.Windows.Forms.NumericUpDown()
        Me.TextPaper_Top = New System.Windows.Forms.NumericUpDown()
        Me.TextPaper_Left = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextYearFontBold = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextDayLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextDayTop = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextMonthLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextMonthTop = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextYearLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextYearTop = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextYearFontSize = New System.Windows.Forms.TextBox()
        Me.TextYearFontName = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextAmountLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextAmountTop = New System.Windows.Forms.NumericUpDown()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextAmountFontBold = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextAmountFontSize = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextAmountFontName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextCapitalizationLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextCapitalizationTop = New System.Windows.Forms.NumericUpDown()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextCapitalizationFontBold = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextCapitalizationFontSize = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextCapitalizationFontName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextTitleLeft = New System.Windows.Forms.NumericUpDown()
        Me.TextTitleTop = New System.Windows.Forms.NumericUpDown()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextTitleFontBold = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextTitleFontSize = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextTitleFontName = New System.Windows.Forms.TextBox()
        Me.picDst2 = New System.Windows.Forms.Panel()
        Me.LabTitle = New System.Windows.Forms.Label()
        Me.LabDay = New System.Windows.Forms.Label()
        Me.LabMonth = New System.Windows.Forms.Label()
        Me.LabYear = New System.Windows.Forms.Label()
        Me.LabCapitalization = New System.Windows.Forms.Label()
        Me.LabAmount = New System.Windows.Forms.Label()
        Me.picSplitter = New System.Windows.Forms.Label()
        Me.picSrc2 = New System.Windows.Forms.PictureBox()
        Me.imgView2 = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.TextBank = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.picTitlePictue = New System.Windows.Forms.PictureBox()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.TextPaper_Distance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextPaper_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextPaper_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.TextDayLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextDayTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TextMonthLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextMonthTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.TextYearLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextYearTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TextAmountLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextAmountTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TextCapitalizationLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextCapitalizationTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TextTitleLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextTitleTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picDst2.SuspendLayout()
        CType(Me.picSrc2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel22.SuspendLayout()
        CType(Me.picTitlePictue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BindingNavigator1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bnList, Me.bnAddNew, Me.bnEdit, Me.bnDelete, Me.bnPrint, Me.bnSave, Me.bnCancel, Me.bnSeparator1, Me.bnMoveFirst, Me.bnMovePrevious, Me.ToolStripLabel1, Me.bnSeparator2, Me.bnPosition, Me.bnSeparator3, Me.bnMoveNext, Me.bnMoveLast, Me.bnSeparator4, Me.bnApplyfor, Me.bnApprov, Me.bnExit, Me.toolStripSeparator})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 537)
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.ShowItemToolTips = False
        Me.BindingNavigator1.Size = New System.Drawing.Size(1046, 39)
        Me.BindingNavigator1.TabIndex = 9
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'bnList
        '
        Me.bnList.Image = CType(resources.GetObject("bnList.Image"), System.Drawing.Image)
        Me.bnList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnList.Name = "bnList"
        Me.bnList.Size = New System.Drawing.Size(68, 36)
        Me.bnList.Text = "清單"
        '
        'bnAddNew
        '
        Me.bnAddNew.Image = CType(resources.GetObject("bnAddNew.Image"), System.Drawing.Image)
        Me.bnAddNew.ImageTransparentColor = System.Drawing.Color.Maroon
        Me.bnAddNew.Name = "bnAddNew"
        Me.bnAddNew.Size = New System.Drawing.Size(68, 36)
        Me.bnAddNew.Text = "新增"
        '
        'bnEdit
        '
        Me.bnEdit.Image = CType(resources.GetObject("bnEdit.Image"), System.Drawing.Image)
        Me.bnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnEdit.Name = "bnEdit"
        Me.bnEdit.Size = New System.Drawing.Size(68, 36)
        Me.bnEdit.Text = "編輯"
        '
        'bnDelete
        '
        Me.bnDelete.Image = CType(resources.GetObject("bnDelete.Image"), System.Drawing.Image)
        Me.bnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(68, 36)
        Me.bnDelete.Text = "刪除"
        '
        'bnPrint
        '
        Me.bnPrint.Image = CType(resources.GetObject("bnPrint.Image"), System.Drawing.Image)
        Me.bnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnPrint.Name = "bnPrint"
        Me.bnPrint.Size = New System.Drawing.Size(68, 36)
        Me.bnPrint.Text = "列印"
        '
        'bnSave
        '
        Me.bnSave.Image = CType(resources.GetObject("bnSave.Image"), System.Drawing.Image)
        Me.bnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(68, 36)
        Me.bnSave.Text = "存檔"
        Me.bnSave.Visible = False
        '
        'bnCancel
        '
        Me.bnCancel.Image = CType(resources.GetObject("bnCancel.Image"), System.Drawing.Image)
        Me.bnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New System.Drawing.Size(68, 36)
        Me.bnCancel.Text = "放棄"
        Me.bnCancel.Visible = False
        '
        'bnSeparator1
        '
        Me.bnSeparator1.Name = "bnSeparator1"
        Me.bnSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'bnMoveFirst
        '
        Me.bnMoveFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveFirst.Image = CType(resources.GetObject("bnMoveFirst.Image"), System.Drawing.Image)
        Me.bnMoveFirst.Name = "bnMoveFirst"
        Me.bnMoveFirst.RightToLeftAutoMirrorImage = True
        Me.bnMoveFirst.Size = New System.Drawing.Size(36, 36)
        Me.bnMoveFirst.Text = "移到最前面"
        '
        'bnMovePrevious
        '
        Me.bnMovePrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMovePrevious.Image = CType(resources.GetObject("bnMovePrevious.Image"), System.Drawing.Image)
        Me.bnMovePrevious.Name = "bnMovePrevious"
        Me.bnMovePrevious.RightToLeftAutoMirrorImage = True
        Me.bnMovePrevious.Size = New System.Drawing.Size(36, 36)
        Me.bnMovePrevious.Text = "移到上一個"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.MediumBlue
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 36)
        Me.ToolStripLabel1.Text = "單據編號"
        '
        'bnSeparator2
        '
        Me.bnSeparator2.Name = "bnSeparator2"
        Me.bnSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'bnPosition
        '
        Me.bnPosition.AccessibleName = "位置"
        Me.bnPosition.AutoSize = False
        Me.bnPosition.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.bnPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.bnPosition.Name = "bnPosition"
        Me.bnPosition.Size = New System.Drawing.Size(110, 22)
        Me.bnPosition.Text = "0"
        Me.bnPosition.ToolTipText = "目前的位置"
        '
        'bnSeparator3
        '
        Me.bnSeparator3.Name = "bnSeparator3"
        Me.bnSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'bnMoveNext
        '
        Me.bnMoveNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveNext.Image = CType(resources.GetObject("bnMoveNext.Image"), System.Drawing.Image)
        Me.bnMoveNext.Name = "bnMoveNext"
        Me.bnMoveNext.RightToLeftAutoMirrorImage = True
        Me.bnMoveNext.Size = New System.Drawing.Size(36, 36)
        Me.bnMoveNext.Text = "移到下一個"
        '
        'bnMoveLast
        '
        Me.bnMoveLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveLast.Image = CType(resources.GetObject("bnMoveLast.Image"), System.Drawing.Image)
        Me.bnMoveLast.Name = "bnMoveLast"
        Me.bnMoveLast.RightToLeftAutoMirrorImage = True
        Me.bnMoveLast.Size = New System.Drawing.Size(36, 36)
        Me.bnMoveLast.Text = "移到最後面"
        '
        'bnSeparator4
        '
        Me.bnSeparator4.Name = "bnSeparator4"
        Me.bnSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'bnApplyfor
        '
        Me.bnApplyfor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnApplyfor.Name = "bnApplyfor"
        Me.bnApplyfor.Size = New System.Drawing.Size(36, 36)
        Me.bnApplyfor.Text = "申請"
        Me.bnApplyfor.Visible = False
        '
        'bnApprov
        '
        Me.bnApprov.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnApprov.Name = "bnApprov"
        Me.bnApprov.Size = New System.Drawing.Size(36, 36)
        Me.bnApprov.Text = "核准"
        Me.bnApprov.Visible = False
        '
        'bnExit
        '
        Me.bnExit.Image = CType(resources.GetObject("bnExit.Image"), System.Drawing.Image)
        Me.bnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnExit.Name = "bnExit"
        Me.bnExit.Size = New System.Drawing.Size(68, 36)
        Me.bnExit.Text = "離開"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 39)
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
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 511)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1046, 26)
        Me.Panel3.TabIndex = 10
        '
        'txtModifyDate
        '
        Me.txtModifyDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModifyDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModifyDate.Location = New System.Drawing.Point(627, 5)
        Me.txtModifyDate.Name = "txtModifyDate"
        Me.txtModifyDate.ReadOnly = True
        Me.txtModifyDate.Size = New System.Drawing.Size(114, 15)
        Me.txtModifyDate.TabIndex = 16
        Me.txtModifyDate.TabStop = False
        '
        'txtCreateDate
        '
        Me.txtCreateDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCreateDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCreateDate.Location = New System.Drawing.Point(261, 5)
        Me.txtCreateDate.Name = "txtCreateDate"
        Me.txtCreateDate.ReadOnly = True
        Me.txtCreateDate.Size = New System.Drawing.Size(114, 15)
        Me.txtCreateDate.TabIndex = 13
        Me.txtCreateDate.TabStop = False
        Me.txtCreateDate.Text = "1234"
        '
        'txtModiftUser
        '
        Me.txtModiftUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModiftUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModiftUser.Location = New System.Drawing.Point(434, 3)
        Me.txtModiftUser.Name = "txtModiftUser"
        Me.txtModiftUser.ReadOnly = True
        Me.txtModiftUser.Size = New System.Drawing.Size(114, 15)
        Me.txtModiftUser.TabIndex = 15
        Me.txtModiftUser.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(569, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 12)
        Me.Label26.TabIndex = 17
        Me.Label26.Text = "修改日期:"
        '
        'txtModifyUser
        '
        Me.txtModifyUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtModifyUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModifyUser.Location = New System.Drawing.Point(434, 9)
        Me.txtModifyUser.Name = "txtModifyUser"
        Me.txtModifyUser.Size = New System.Drawing.Size(114, 15)
        Me.txtModifyUser.TabIndex = 15
        Me.txtModifyUser.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(384, 4)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 12)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "修改者:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(199, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 12)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "建檔日期:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(17, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 12)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "建檔者:"
        '
        'TxtCreateUser
        '
        Me.TxtCreateUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtCreateUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCreateUser.Location = New System.Drawing.Point(67, 5)
        Me.TxtCreateUser.Name = "TxtCreateUser"
        Me.TxtCreateUser.ReadOnly = True
        Me.TxtCreateUser.Size = New System.Drawing.Size(114, 15)
        Me.TxtCreateUser.TabIndex = 14
        Me.TxtCreateUser.TabStop = False
        Me.TxtCreateUser.Text = "王"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1046, 483)
        Me.SplitContainer1.SplitterDistance = 209
        Me.SplitContainer1.TabIndex = 11
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(209, 483)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgListGrid)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(201, 457)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "清單"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgListGrid
        '
        Me.dgListGrid.AllowUserToAddRows = False
        Me.dgListGrid.AllowUserToDeleteRows = False
        Me.dgListGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dgListGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgListGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgListGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgListGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgListGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgListGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgListGrid.Location = New System.Drawing.Point(3, 62)
        Me.dgListGrid.MultiSelect = False
        Me.dgListGrid.Name = "dgListGrid"
        Me.dgListGrid.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgListGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgListGrid.RowHeadersWidth = 25
        Me.dgListGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgListGrid.RowTemplate.Height = 24
        Me.dgListGrid.Size = New System.Drawing.Size(195, 392)
        Me.dgListGrid.TabIndex = 15
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Controls.Add(Me.CombSort)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(195, 59)
        Me.Panel4.TabIndex = 16
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(140, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 23)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "重整"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CombSort
        '
        Me.CombSort.FormattingEnabled = True
        Me.CombSort.Items.AddRange(New Object() {"單據編號", "客戶", "退貨日期"})
        Me.CombSort.Location = New System.Drawing.Point(45, 17)
        Me.CombSort.Name = "CombSort"
        Me.CombSort.Size = New System.Drawing.Size(89, 20)
        Me.CombSort.TabIndex = 22
        Me.CombSort.Text = "單據編號"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 12)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "排序:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1.Controls.Add(Me.TextPaper_Distance)
        Me.Panel1.Controls.Add(Me.TextPaper_Top)
        Me.Panel1.Controls.Add(Me.TextPaper_Left)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.picDst2)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.TextBank)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(833, 483)
        Me.Panel1.TabIndex = 0
        '
        'TextPaper_Distance
        '
        Me.TextPaper_Distance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPaper_Distance.Location = New System.Drawing.Point(93, 151)
        Me.TextPaper_Distance.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextPaper_Distance.Name = "TextPaper_Distance"
        Me.TextPaper_Distance.Size = New System.Drawing.Size(91, 22)
        Me.TextPaper_Distance.TabIndex = 57
        Me.TextPaper_Distance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextPaper_Top
        '
        Me.TextPaper_Top.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPaper_Top.Location = New System.Drawing.Point(93, 123)
        Me.TextPaper_Top.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextPaper_Top.Name = "TextPaper_Top"
        Me.TextPaper_Top.Size = New System.Drawing.Size(91, 22)
        Me.TextPaper_Top.TabIndex = 56
        Me.TextPaper_Top.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextPaper_Left
        '
        Me.TextPaper_Left.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPaper_Left.Location = New System.Drawing.Point(93, 92)
        Me.TextPaper_Left.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextPaper_Left.Name = "TextPaper_Left"
        Me.TextPaper_Left.Size = New System.Drawing.Size(91, 22)
        Me.TextPaper_Left.TabIndex = 55
        Me.TextPaper_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.TextYearFontBold)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.TextYearFontSize)
        Me.GroupBox4.Controls.Add(Me.TextYearFontName)
        Me.GroupBox4.Location = New System.Drawing.Point(22, 397)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(750, 97)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "日期"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(9, 18)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(48, 26)
        Me.Button7.TabIndex = 38
        Me.Button7.Text = "字體"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label36.Location = New System.Drawing.Point(18, 61)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(36, 13)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "樣式:"
        '
        'TextYearFontBold
        '
        Me.TextYearFontBold.Location = New System.Drawing.Point(58, 61)
        Me.TextYearFontBold.MaxLength = 30
        Me.TextYearFontBold.Name = "TextYearFontBold"
        Me.TextYearFontBold.Size = New System.Drawing.Size(57, 22)
        Me.TextYearFontBold.TabIndex = 36
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextDayLeft)
        Me.GroupBox7.Controls.Add(Me.TextDayTop)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Location = New System.Drawing.Point(577, 22)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(147, 71)
        Me.GroupBox7.TabIndex = 35
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "日"
        '
        'TextDayLeft
        '
        Me.TextDayLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextDayLeft.Location = New System.Drawing.Point(57, 45)
        Me.TextDayLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextDayLeft.Name = "TextDayLeft"
        Me.TextDayLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextDayLeft.TabIndex = 41
        Me.TextDayLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextDayTop
        '
        Me.TextDayTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextDayTop.Location = New System.Drawing.Point(57, 14)
        Me.TextDayTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextDayTop.Name = "TextDayTop"
        Me.TextDayTop.Size = New System.Drawing.Size(50, 22)
        Me.TextDayTop.TabIndex = 40
        Me.TextDayTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label31.Location = New System.Drawing.Point(15, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 13)
        Me.Label31.TabIndex = 31
        Me.Label31.Text = "左方:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label32.Location = New System.Drawing.Point(15, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(36, 13)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "上方:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextMonthLeft)
        Me.GroupBox6.Controls.Add(Me.TextMonthTop)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Location = New System.Drawing.Point(422, 22)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(147, 71)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "月"
        '
        'TextMonthLeft
        '
        Me.TextMonthLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextMonthLeft.Location = New System.Drawing.Point(63, 43)
        Me.TextMonthLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextMonthLeft.Name = "TextMonthLeft"
        Me.TextMonthLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextMonthLeft.TabIndex = 40
        Me.TextMonthLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextMonthTop
        '
        Me.TextMonthTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextMonthTop.Location = New System.Drawing.Point(63, 14)
        Me.TextMonthTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextMonthTop.Name = "TextMonthTop"
        Me.TextMonthTop.Size = New System.Drawing.Size(50, 22)
        Me.TextMonthTop.TabIndex = 39
        Me.TextMonthTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label29.Location = New System.Drawing.Point(21, 45)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(36, 13)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "左方:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label30.Location = New System.Drawing.Point(21, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(36, 13)
        Me.Label30.TabIndex = 29
        Me.Label30.Text = "上方:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextYearLeft)
        Me.GroupBox5.Controls.Add(Me.TextYearTop)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Location = New System.Drawing.Point(256, 21)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(147, 72)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "年"
        '
        'TextYearLeft
        '
        Me.TextYearLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextYearLeft.Location = New System.Drawing.Point(65, 44)
        Me.TextYearLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextYearLeft.Name = "TextYearLeft"
        Me.TextYearLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextYearLeft.TabIndex = 38
        Me.TextYearLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextYearTop
        '
        Me.TextYearTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextYearTop.Location = New System.Drawing.Point(65, 15)
        Me.TextYearTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextYearTop.Name = "TextYearTop"
        Me.TextYearTop.Size = New System.Drawing.Size(50, 22)
        Me.TextYearTop.TabIndex = 37
        Me.TextYearTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label28.Location = New System.Drawing.Point(23, 46)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(36, 13)
        Me.Label28.TabIndex = 31
        Me.Label28.Text = "左方:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label27.Location = New System.Drawing.Point(23, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 13)
        Me.Label27.TabIndex = 29
        Me.Label27.Text = "上方:"
        '
        'TextYearFontSize
        '
        Me.TextYearFontSize.Location = New System.Drawing.Point(192, 21)
        Me.TextYearFontSize.MaxLength = 30
        Me.TextYearFontSize.Name = "TextYearFontSize"
        Me.TextYearFontSize.Size = New System.Drawing.Size(32, 22)
        Me.TextYearFontSize.TabIndex = 31
        '
        'TextYearFontName
        '
        Me.TextYearFontName.Location = New System.Drawing.Point(58, 21)
        Me.TextYearFontName.MaxLength = 30
        Me.TextYearFontName.Name = "TextYearFontName"
        Me.TextYearFontName.Size = New System.Drawing.Size(125, 22)
        Me.TextYearFontName.TabIndex = 26
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextAmountLeft)
        Me.GroupBox3.Controls.Add(Me.TextAmountTop)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.TextAmountFontBold)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.TextAmountFontSize)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.TextAmountFontName)
        Me.GroupBox3.Location = New System.Drawing.Point(539, 281)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(233, 113)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "地址"
        '
        'TextAmountLeft
        '
        Me.TextAmountLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextAmountLeft.Location = New System.Drawing.Point(142, 52)
        Me.TextAmountLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextAmountLeft.Name = "TextAmountLeft"
        Me.TextAmountLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextAmountLeft.TabIndex = 39
        Me.TextAmountLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextAmountTop
        '
        Me.TextAmountTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextAmountTop.Location = New System.Drawing.Point(49, 52)
        Me.TextAmountTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextAmountTop.Name = "TextAmountTop"
        Me.TextAmountTop.Size = New System.Drawing.Size(50, 22)
        Me.TextAmountTop.TabIndex = 38
        Me.TextAmountTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(4, 24)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(48, 26)
        Me.Button6.TabIndex = 36
        Me.Button6.Text = "字體"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label35.Location = New System.Drawing.Point(7, 86)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(36, 13)
        Me.Label35.TabIndex = 34
        Me.Label35.Text = "樣式:"
        '
        'TextAmountFontBold
        '
        Me.TextAmountFontBold.Location = New System.Drawing.Point(44, 83)
        Me.TextAmountFontBold.MaxLength = 30
        Me.TextAmountFontBold.Name = "TextAmountFontBold"
        Me.TextAmountFontBold.Size = New System.Drawing.Size(57, 22)
        Me.TextAmountFontBold.TabIndex = 33
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.Location = New System.Drawing.Point(198, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "mm"
        '
        'TextAmountFontSize
        '
        Me.TextAmountFontSize.Location = New System.Drawing.Point(189, 24)
        Me.TextAmountFontSize.MaxLength = 30
        Me.TextAmountFontSize.Name = "TextAmountFontSize"
        Me.TextAmountFontSize.Size = New System.Drawing.Size(32, 22)
        Me.TextAmountFontSize.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label15.Location = New System.Drawing.Point(107, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "左方:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "上方:"
        '
        'TextAmountFontName
        '
        Me.TextAmountFontName.Location = New System.Drawing.Point(58, 24)
        Me.TextAmountFontName.MaxLength = 30
        Me.TextAmountFontName.Name = "TextAmountFontName"
        Me.TextAmountFontName.Size = New System.Drawing.Size(125, 22)
        Me.TextAmountFontName.TabIndex = 26
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextCapitalizationLeft)
        Me.GroupBox2.Controls.Add(Me.TextCapitalizationTop)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.TextCapitalizationFontBold)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextCapitalizationFontSize)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TextCapitalizationFontName)
        Me.GroupBox2.Location = New System.Drawing.Point(278, 281)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(233, 113)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "買受人"
        '
        'TextCapitalizationLeft
        '
        Me.TextCapitalizationLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCapitalizationLeft.Location = New System.Drawing.Point(138, 53)
        Me.TextCapitalizationLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextCapitalizationLeft.Name = "TextCapitalizationLeft"
        Me.TextCapitalizationLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextCapitalizationLeft.TabIndex = 37
        Me.TextCapitalizationLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextCapitalizationTop
        '
        Me.TextCapitalizationTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCapitalizationTop.Location = New System.Drawing.Point(40, 53)
        Me.TextCapitalizationTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextCapitalizationTop.Name = "TextCapitalizationTop"
        Me.TextCapitalizationTop.Size = New System.Drawing.Size(50, 22)
        Me.TextCapitalizationTop.TabIndex = 36
        Me.TextCapitalizationTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(5, 21)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 26)
        Me.Button5.TabIndex = 35
        Me.Button5.Text = "字體"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label34.Location = New System.Drawing.Point(3, 83)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 13)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "樣式:"
        '
        'TextCapitalizationFontBold
        '
        Me.TextCapitalizationFontBold.Location = New System.Drawing.Point(40, 80)
        Me.TextCapitalizationFontBold.MaxLength = 30
        Me.TextCapitalizationFontBold.Name = "TextCapitalizationFontBold"
        Me.TextCapitalizationFontBold.Size = New System.Drawing.Size(57, 22)
        Me.TextCapitalizationFontBold.TabIndex = 33
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.Location = New System.Drawing.Point(194, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "mm"
        '
        'TextCapitalizationFontSize
        '
        Me.TextCapitalizationFontSize.Location = New System.Drawing.Point(189, 24)
        Me.TextCapitalizationFontSize.MaxLength = 30
        Me.TextCapitalizationFontSize.Name = "TextCapitalizationFontSize"
        Me.TextCapitalizationFontSize.Size = New System.Drawing.Size(32, 22)
        Me.TextCapitalizationFontSize.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label11.Location = New System.Drawing.Point(103, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "左方:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "上方:"
        '
        'TextCapitalizationFontName
        '
        Me.TextCapitalizationFontName.Location = New System.Drawing.Point(59, 24)
        Me.TextCapitalizationFontName.MaxLength = 30
        Me.TextCapitalizationFontName.Name = "TextCapitalizationFontName"
        Me.TextCapitalizationFontName.Size = New System.Drawing.Size(125, 22)
        Me.TextCapitalizationFontName.TabIndex = 26
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextTitleLeft)
        Me.GroupBox1.Controls.Add(Me.TextTitleTop)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.TextTitleFontBold)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextTitleFontSize)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextTitleFontName)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 281)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 113)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "發票號碼"
        '
        'TextTitleLeft
        '
        Me.TextTitleLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTitleLeft.Location = New System.Drawing.Point(145, 55)
        Me.TextTitleLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextTitleLeft.Name = "TextTitleLeft"
        Me.TextTitleLeft.Size = New System.Drawing.Size(50, 22)
        Me.TextTitleLeft.TabIndex = 29
        Me.TextTitleLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextTitleTop
        '
        Me.TextTitleTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTitleTop.Location = New System.Drawing.Point(43, 53)
        Me.TextTitleTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TextTitleTop.Name = "TextTitleTop"
        Me.TextTitleTop.Size = New System.Drawing.Size(50, 22)
        Me.TextTitleTop.TabIndex = 28
        Me.TextTitleTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(6, 25)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 26)
        Me.Button4.TabIndex = 27
        Me.Button4.Text = "字體"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label33.Location = New System.Drawing.Point(6, 84)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 26
        Me.Label33.Text = "樣式:"
        '
        'TextTitleFontBold
        '
        Me.TextTitleFontBold.Location = New System.Drawing.Point(43, 81)
        Me.TextTitleFontBold.MaxLength = 30
        Me.TextTitleFontBold.Name = "TextTitleFontBold"
        Me.TextTitleFontBold.Size = New System.Drawing.Size(57, 22)
        Me.TextTitleFontBold.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(197, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "mm"
        '
        'TextTitleFontSize
        '
        Me.TextTitleFontSize.Location = New System.Drawing.Point(186, 25)
        Me.TextTitleFontSize.MaxLength = 30
        Me.TextTitleFontSize.Name = "TextTitleFontSize"
        Me.TextTitleFontSize.Size = New System.Drawing.Size(32, 22)
        Me.TextTitleFontSize.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(106, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "左方:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "上方:"
        '
        'TextTitleFontName
        '
        Me.TextTitleFontName.Location = New System.Drawing.Point(55, 25)
        Me.TextTitleFontName.MaxLength = 30
        Me.TextTitleFontName.Name = "TextTitleFontName"
        Me.TextTitleFontName.Size = New System.Drawing.Size(125, 22)
        Me.TextTitleFontName.TabIndex = 18
        '
        'picDst2
        '
        Me.picDst2.AutoScroll = True
        Me.picDst2.BackColor = System.Drawing.Color.White
        Me.picDst2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDst2.Controls.Add(Me.LabTitle)
        Me.picDst2.Controls.Add(Me.LabDay)
        Me.picDst2.Controls.Add(Me.LabMonth)
        Me.picDst2.Controls.Add(Me.LabYear)
        Me.picDst2.Controls.Add(Me.LabCapitalization)
        Me.picDst2.Controls.Add(Me.LabAmount)
        Me.picDst2.Controls.Add(Me.picSplitter)
        Me.picDst2.Controls.Add(Me.picSrc2)
        Me.picDst2.Controls.Add(Me.imgView2)
        Me.picDst2.Location = New System.Drawing.Point(242, 5)
        Me.picDst2.Name = "picDst2"
        Me.picDst2.Size = New System.Drawing.Size(628, 270)
        Me.picDst2.TabIndex = 50
        '
        'LabTitle
        '
        Me.LabTitle.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabTitle.AutoSize = True
        Me.LabTitle.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabTitle.ForeColor = System.Drawing.Color.Blue
        Me.LabTitle.Location = New System.Drawing.Point(119, 89)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(72, 16)
        Me.LabTitle.TabIndex = 54
        Me.LabTitle.Text = "發票號碼"
        '
        'LabDay
        '
        Me.LabDay.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabDay.AutoSize = True
        Me.LabDay.BackColor = System.Drawing.Color.Transparent
        Me.LabDay.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabDay.ForeColor = System.Drawing.Color.Blue
        Me.LabDay.Location = New System.Drawing.Point(167, 161)
        Me.LabDay.Name = "LabDay"
        Me.LabDay.Size = New System.Drawing.Size(24, 16)
        Me.LabDay.TabIndex = 53
        Me.LabDay.Text = "31"
        '
        'LabMonth
        '
        Me.LabMonth.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabMonth.AutoSize = True
        Me.LabMonth.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabMonth.ForeColor = System.Drawing.Color.Blue
        Me.LabMonth.Location = New System.Drawing.Point(91, 161)
        Me.LabMonth.Name = "LabMonth"
        Me.LabMonth.Size = New System.Drawing.Size(24, 16)
        Me.LabMonth.TabIndex = 52
        Me.LabMonth.Text = "12"
        '
        'LabYear
        '
        Me.LabYear.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabYear.AutoSize = True
        Me.LabYear.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabYear.ForeColor = System.Drawing.Color.Blue
        Me.LabYear.Location = New System.Drawing.Point(20, 161)
        Me.LabYear.Name = "LabYear"
        Me.LabYear.Size = New System.Drawing.Size(24, 16)
        Me.LabYear.TabIndex = 51
        Me.LabYear.Text = "99"
        '
        'LabCapitalization
        '
        Me.LabCapitalization.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabCapitalization.AutoSize = True
        Me.LabCapitalization.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabCapitalization.ForeColor = System.Drawing.Color.Blue
        Me.LabCapitalization.Location = New System.Drawing.Point(113, 116)
        Me.LabCapitalization.Name = "LabCapitalization"
        Me.LabCapitalization.Size = New System.Drawing.Size(56, 16)
        Me.LabCapitalization.TabIndex = 50
        Me.LabCapitalization.Text = "購買者"
        '
        'LabAmount
        '
        Me.LabAmount.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.LabAmount.AutoSize = True
        Me.LabAmount.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.LabAmount.ForeColor = System.Drawing.Color.Blue
        Me.LabAmount.Location = New System.Drawing.Point(113, 141)
        Me.LabAmount.Name = "LabAmount"
        Me.LabAmount.Size = New System.Drawing.Size(40, 16)
        Me.LabAmount.TabIndex = 49
        Me.LabAmount.Text = "地址"
        '
        'picSplitter
        '
        Me.picSplitter.AutoSize = True
        Me.picSplitter.ForeColor = System.Drawing.Color.Gray
        Me.picSplitter.Location = New System.Drawing.Point(32, 25)
        Me.picSplitter.Name = "picSplitter"
        Me.picSplitter.Size = New System.Drawing.Size(43, 12)
        Me.picSplitter.TabIndex = 48
        Me.picSplitter.Text = "Label20"
        Me.picSplitter.Visible = False
        '
        'picSrc2
        '
        Me.picSrc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.picSrc2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picSrc2.ErrorImage = Nothing
        Me.picSrc2.InitialImage = Nothing
        Me.picSrc2.Location = New System.Drawing.Point(40, 15)
        Me.picSrc2.Name = "picSrc2"
        Me.picSrc2.Size = New System.Drawing.Size(792, 325)
        Me.picSrc2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSrc2.TabIndex = 45
        Me.picSrc2.TabStop = False
        '
        'imgView2
        '
        Me.imgView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgView2.ErrorImage = Nothing
        Me.imgView2.InitialImage = Nothing
        Me.imgView2.Location = New System.Drawing.Point(23, 5)
        Me.imgView2.Name = "imgView2"
        Me.imgView2.Size = New System.Drawing.Size(15181, 5950)
        Me.imgView2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgView2.TabIndex = 46
        Me.imgView2.TabStop = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(175, 214)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(46, 22)
        Me.Button3.TabIndex = 49
        Me.Button3.Text = "刪圖"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(175, 186)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 22)
        Me.Button2.TabIndex = 48
        Me.Button2.Text = "讀圖"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'ComboBox2
        '
        Me.ComboBox2.Font = New System.Drawing.Font("新細明體", 9.75!)
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(22, 5)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(162, 21)
        Me.ComboBox2.TabIndex = 22
        Me.ComboBox2.Visible = False
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtID.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtID.Location = New System.Drawing.Point(93, 32)
        Me.txtID.MaxLength = 20
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(125, 19)
        Me.txtID.TabIndex = 25
        '
        'TextBank
        '
        Me.TextBank.Location = New System.Drawing.Point(93, 64)
        Me.TextBank.MaxLength = 20
        Me.TextBank.Name = "TextBank"
        Me.TextBank.Size = New System.Drawing.Size(125, 22)
        Me.TextBank.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "下方間距"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "紙張上面"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "名稱"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "紙張左邊"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "單據編號"
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.Panel22.Controls.Add(Me.MessageLabel)
        Me.Panel22.Controls.Add(Me.picTitlePictue)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(0, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(1046, 28)
        Me.Panel22.TabIndex = 60
        '
        'MessageLabel
        '
        Me.MessageLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageLabel.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Bold)
        Me.MessageLabel.ForeColor = System.Drawing.Color.Maroon
        Me.MessageLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MessageLabel.Location = New System.Drawing.Point(141, 0)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(905, 28)
        Me.MessageLabel.TabIndex = 1
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picTitlePictue
        '
        Me.picTitlePictue.Dock = System.Windows.Forms.DockStyle.Left
        Me.picTitlePictue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picTitlePictue.Location = New System.Drawing.Point(0, 0)
        Me.picTitlePictue.Name = "picTitlePictue"
        Me.picTitlePictue.Size = New System.Drawing.Size(141, 28)
        Me.picTitlePictue.TabIndex = 0
        Me.picTitlePictue.TabStop = False
        '
        'F127_電子發票列印設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1046, 576)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F127_電子發票列印設定"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電子發票列印設定"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.TextPaper_Distance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextPaper_Top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextPaper_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.TextDayLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextDayTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.TextMonthLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextMonthTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.TextYearLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextYearTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TextAmountLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextAmountTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TextCapitalizationLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextCapitalizationTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TextTitleLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextTitleTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picDst2.ResumeLayout(False)
        Me.picDst2.PerformLayout()
        CType(Me.picSrc2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel22.ResumeLayout(False)
        CType(Me.picTitlePictue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
