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
