<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBase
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

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBase))
        Me.BaseBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.bnList = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnAddNew = New System.Windows.Forms.ToolStripButton()
        Me.bnEdit = New System.Windows.Forms.ToolStripButton()
        Me.BnDelete = New System.Windows.Forms.ToolStripButton()
        Me.bnEndEdit = New System.Windows.Forms.ToolStripButton()
        Me.bnCancelEdit = New System.Windows.Forms.ToolStripButton()
        Me.bnPrint = New System.Windows.Forms.ToolStripButton()
        Me.bnSearch = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.bnSearchData = New System.Windows.Forms.ToolStripButton()
        Me.bnFirst = New System.Windows.Forms.ToolStripButton()
        Me.bnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.SearchTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.bnNext = New System.Windows.Forms.ToolStripButton()
        Me.bnLast = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnExit = New System.Windows.Forms.ToolStripButton()
        CType(Me.BaseBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BaseBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaseBindingNavigator
        '
        Me.BaseBindingNavigator.AddNewItem = Nothing
        Me.BaseBindingNavigator.AutoSize = False
        Me.BaseBindingNavigator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BaseBindingNavigator.CountItem = Nothing
        Me.BaseBindingNavigator.DeleteItem = Nothing
        Me.BaseBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BaseBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BaseBindingNavigator.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.BaseBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorSeparator, Me.bnList, Me.BindingNavigatorSeparator2, Me.bnAddNew, Me.bnEdit, Me.BnDelete, Me.bnEndEdit, Me.bnCancelEdit, Me.bnPrint, Me.bnSearch, Me.toolStripSeparator, Me.bnSearchData, Me.bnFirst, Me.bnPrevious, Me.SearchTextBox, Me.bnNext, Me.bnLast, Me.BindingNavigatorSeparator1, Me.bnExit})
        Me.BaseBindingNavigator.Location = New System.Drawing.Point(0, 227)
        Me.BaseBindingNavigator.MoveFirstItem = Nothing
        Me.BaseBindingNavigator.MoveLastItem = Nothing
        Me.BaseBindingNavigator.MoveNextItem = Nothing
        Me.BaseBindingNavigator.MovePreviousItem = Nothing
        Me.BaseBindingNavigator.Name = "BaseBindingNavigator"
        Me.BaseBindingNavigator.PositionItem = Nothing
        Me.BaseBindingNavigator.Size = New System.Drawing.Size(1095, 39)
        Me.BaseBindingNavigator.TabIndex = 0
        Me.BaseBindingNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 39)
        '
        'bnList
        '
        Me.bnList.CheckOnClick = True
        Me.bnList.Image = My.Resources.Resources.copy_32
        Me.bnList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnList.Name = "bnList"
        Me.bnList.Size = New System.Drawing.Size(65, 36)
        Me.bnList.Text = "清單"
        Me.bnList.ToolTipText = "顯示或隱藏左方清單"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'bnAddNew
        '
        Me.bnAddNew.Image = My.Resources.Resources.add_32
        Me.bnAddNew.Name = "bnAddNew"
        Me.bnAddNew.RightToLeftAutoMirrorImage = True
        Me.bnAddNew.Size = New System.Drawing.Size(65, 36)
        Me.bnAddNew.Text = "新增"
        '
        'bnEdit
        '
        Me.bnEdit.Image = My.Resources.Resources.Applications
        Me.bnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnEdit.Name = "bnEdit"
        Me.bnEdit.Size = New System.Drawing.Size(65, 36)
        Me.bnEdit.Text = "編輯"
        '
        'BnDelete
        '
        Me.BnDelete.Image = My.Resources.Resources.trash_321
        Me.BnDelete.Name = "BnDelete"
        Me.BnDelete.RightToLeftAutoMirrorImage = True
        Me.BnDelete.Size = New System.Drawing.Size(65, 36)
        Me.BnDelete.Text = "刪除"
        '
        'bnEndEdit
        '
        Me.bnEndEdit.Image = My.Resources.Resources.save_32
        Me.bnEndEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnEndEdit.Name = "bnEndEdit"
        Me.bnEndEdit.Size = New System.Drawing.Size(65, 36)
        Me.bnEndEdit.Text = "存檔"
        Me.bnEndEdit.ToolTipText = "儲存目前編輯的資料。"
        Me.bnEndEdit.Visible = False
        '
        'bnCancelEdit
        '
        Me.bnCancelEdit.Image = My.Resources.Resources.undo_321
        Me.bnCancelEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnCancelEdit.Name = "bnCancelEdit"
        Me.bnCancelEdit.Size = New System.Drawing.Size(65, 36)
        Me.bnCancelEdit.Text = "放棄"
        Me.bnCancelEdit.ToolTipText = "放棄編輯"
        Me.bnCancelEdit.Visible = False
        '
        'bnPrint
        '
        Me.bnPrint.Image = My.Resources.Resources.print_32
        Me.bnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnPrint.Name = "bnPrint"
        Me.bnPrint.Size = New System.Drawing.Size(65, 36)
        Me.bnPrint.Text = "列印"
        '
        'bnSearch
        '
        Me.bnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnSearch.Name = "bnSearch"
        Me.bnSearch.Size = New System.Drawing.Size(23, 36)
        Me.bnSearch.Text = "速詢"
        Me.bnSearch.Visible = False
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 39)
        '
        'bnSearchData
        '
        Me.bnSearchData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnSearchData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnSearchData.Name = "bnSearchData"
        Me.bnSearchData.Size = New System.Drawing.Size(23, 36)
        Me.bnSearchData.Text = "查詢"
        '
        'bnFirst
        '
        Me.bnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnFirst.Image = My.Resources.Resources.arrow_backc_323
        Me.bnFirst.Name = "bnFirst"
        Me.bnFirst.RightToLeftAutoMirrorImage = True
        Me.bnFirst.Size = New System.Drawing.Size(36, 36)
        Me.bnFirst.Text = "移到最前面"
        '
        'bnPrevious
        '
        Me.bnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnPrevious.Image = My.Resources.Resources.arrow_back_322b
        Me.bnPrevious.Name = "bnPrevious"
        Me.bnPrevious.RightToLeftAutoMirrorImage = True
        Me.bnPrevious.Size = New System.Drawing.Size(36, 36)
        Me.bnPrevious.Text = "移到上一個"
        '
        'SearchTextBox
        '
        Me.SearchTextBox.AutoSize = False
        Me.SearchTextBox.BackColor = System.Drawing.Color.White
        Me.SearchTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(100, 22)
        '
        'bnNext
        '
        Me.bnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnNext.Image = My.Resources.Resources.arrow_forward_321
        Me.bnNext.Name = "bnNext"
        Me.bnNext.RightToLeftAutoMirrorImage = True
        Me.bnNext.Size = New System.Drawing.Size(36, 36)
        Me.bnNext.Text = "移到下一個"
        '
        'bnLast
        '
        Me.bnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnLast.Image = My.Resources.Resources.arrow_forward_322
        Me.bnLast.Name = "bnLast"
        Me.bnLast.RightToLeftAutoMirrorImage = True
        Me.bnLast.Size = New System.Drawing.Size(36, 36)
        Me.bnLast.Text = "移到最後面"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'bnExit
        '
        Me.bnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnExit.Image = My.Resources.Resources.home_32
        Me.bnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnExit.Name = "bnExit"
        Me.bnExit.Size = New System.Drawing.Size(36, 36)
        Me.bnExit.Text = "離開"
        '
        'frmBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1095, 266)
        Me.Controls.Add(Me.BaseBindingNavigator)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBase"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBase"
        CType(Me.BaseBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BaseBindingNavigator.ResumeLayout(False)
        Me.BaseBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaseBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnCancelEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnEndEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents SearchTextBox As System.Windows.Forms.ToolStripTextBox
    Public WithEvents bnAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnSearchData As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnList As System.Windows.Forms.ToolStripButton

End Class
