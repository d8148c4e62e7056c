' Part of a Windows Form class that handles disposal and declares its designer controls and the
' form-level state. Dispose releases the designer component container before the base form cleans
' up. The fields below hold the shared data state: datasets and tables, adapters and builders,
' edit-mode flags, and arrays that collect removed detail rows. Other parts of the class read and
' write these fields.
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' disposing is False when called from the finalizer, so managed components are touched
            ' only on an explicit dispose, and components is Nothing when the designer created
            ' none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses in any part
    ''' of this class.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CombSort As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtPrintDate As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtIinvalid As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtTaxType As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtDesignateInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtCustomerName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These three totals are Labels despite the Txt prefix, so they show values but take no user
    ''' input.
    ''' </summary>
    Friend WithEvents TxtSumTotal As System.Windows.Forms.Label
    Friend WithEvents TxtTaxAmount As System.Windows.Forms.Label
    Friend WithEvents TxtSubTotal As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButNewInvoiceNo As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabCompany As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents picTitlePictue As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Declared as a ToolStripSplitButton, not a combo box, so it has no Items list or
    ''' SelectedIndex.
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents 電子發票列印設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 發票列印設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These datasets and tables live for the whole form and are shared by every method that loads,
    ''' edits or saves records.
    ''' </summary>
    Dim Ds As DataSet
    Dim dDs As DataSet
    Dim dtBrowse, dtDetails, dtDeliveryBrowse, DtEdit As DataTable
    Dim StartFlage As Boolean
    Dim MyId, OldID As String
    ''' <summary>
    ''' Typed as Object, so any adapter or command builder can be stored here, and their members can
    ''' be reached only through late binding or a cast.
    ''' </summary>
    Dim MainDateAdapter, DetilAdapter As Object
    Dim MainBuilder, DetilBuilder As Object
    Dim rel As DataRelation
    ''' <summary>
    ''' beAddnew and beEdit together track the form's mode, and beChange marks unsaved edits in
    ''' either mode.
    ''' </summary>
    Dim beAddnew As Boolean    '是否為新增狀態
    Dim beEdit As Boolean      '是否為編輯狀態
    Dim beChange As Boolean    '資料有異動
    Dim NowTextBox As TextBox  ' 現在使用那一個表單欄位
    Dim FristNoTxt As String   '設定功能按鍵的第一個單號類型
    Dim MyIDFieldName As String '定義此主檔表單主要鍵值欄位的名字
    Dim MyTableName As String   '定義此主檔表單所使用的資料表名字 
    Dim DetialTableName As String   '定義此主檔表單所使用的明細資料表名字 
    Dim DetialIDFieldName As String   '定義明細檔主要鍵值欄位的名字
    Dim addDeleteRec As Integer     '刪除明細的減一筆或加一筆
    ''' <summary>
    ''' Both arrays are Nothing until resized, so code must ReDim them before storing removed detail
    ''' keys.
    ''' </summary>
    Dim DeleteRecDATA() As Long     '放刪除明細的單號 
    Dim DeleteProductNo() As String     '放刪除明細的編號 
    Dim NexttBox As Object 'MoveNextControl 吃不到物件所以用變數處理
    Dim ISdeliveryCall As Boolean  '判斷是由送貨單開啟 20081007
    Dim TitleFont As CompanyFontSetBas.FontSetingX
    ''' <summary>
    ''' These start at 0 until code assigns them.
    ''' </summary>
    Dim Cell_X, Cell_Y As Integer
    Dim Fus As Single
    Dim ListBoxFlag As Boolean 'Listbox 顯示 
    Dim MyTableStatus As Integer
End Class
