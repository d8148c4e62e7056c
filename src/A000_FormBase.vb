' Partial WinForms form class that handles the designer-managed parts: disposing the components
' container, declaring the form's controls, and holding private state fields. Controls are
' declared WithEvents, so handler methods marked with Handles elsewhere in the class receive their
' events. The state fields are string names for a header and a detail table and their ID fields, a
' SqlConnection, permission and mode flags, and DataTables. None of them is read or written here,
' so every field starts at its type's default unless it has an initializer.
Imports System.Data.SqlClient
Imports System.reflection
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class A000_FormBase
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components container
        ' throws, so the form's own resources are still released.
        Try
            ' When disposing is False, the call comes from the finalizer and other managed objects
            ' must not be touched. The container can be Nothing if the designer never needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Form.Dispose in the base class releases the window handle and disposes the child
            ' controls, so it has to run on both paths.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, any control assigned to one of these fields raises events to its Handles
    ''' methods. Until a control is assigned, the field is Nothing and nothing is wired.
    ''' </summary>
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtBOX5 As System.Windows.Forms.TextBox
    Friend WithEvents txtBOX4 As System.Windows.Forms.TextBox
    Friend WithEvents txtBOX2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBOX3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBOX1 As System.Windows.Forms.TextBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lbTxt5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInvoiceTypeStr As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceTotalSum As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxType As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceType As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbTxt4 As System.Windows.Forms.Label
    Friend WithEvents lbTxt2 As System.Windows.Forms.Label
    Friend WithEvents lbTxt3 As System.Windows.Forms.Label
    Friend WithEvents lbTxt1 As System.Windows.Forms.Label
    Friend WithEvents Label0 As System.Windows.Forms.Label
    Friend WithEvents lbTxt10 As System.Windows.Forms.Label
    Friend WithEvents lbTxt9 As System.Windows.Forms.Label
    Friend WithEvents txtBOX9 As System.Windows.Forms.TextBox
    Friend WithEvents lbTxt7 As System.Windows.Forms.Label
    Friend WithEvents txtBOX7 As System.Windows.Forms.TextBox
    Friend WithEvents lbTxt6 As System.Windows.Forms.Label
    Friend WithEvents txtBOX6 As System.Windows.Forms.TextBox
    Friend WithEvents lbTxt8 As System.Windows.Forms.Label
    Friend WithEvents txtBOX8 As System.Windows.Forms.TextBox
    Friend WithEvents txtBOX10 As System.Windows.Forms.TextBox
    Friend WithEvents txtCreateDate As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents bnApprov As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnApplyfor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' These private string fields start as Nothing, so code that reads one before setting it must
    ''' allow for Nothing.
    ''' </summary>
    Private fFristNoTxt As String
    Private FStatus As String
    Private FID As String
    Private OID As String 'Add in 20070110
    Private NID As String 'Add in 20070110
    ''' <summary>
    ''' IsChangeFlg, beEditFlag and beAddNewFlag start as False because Boolean fields default to
    ''' False.
    ''' </summary>
    Private IsChangeFlg As Boolean
    Private beEditFlag As Boolean
    Private beAddNewFlag As Boolean
    ''' <summary>
    ''' The header table name, detail table name and their ID field names are plain strings. Nothing
    ''' checks that they name real tables or columns.
    ''' </summary>
    Private FTableName As String
    Private FIDFieldName As String
    Private FDetialTableName As String
    Private FDetialIDFieldName As String
    ''' <summary>
    ''' The connection starts as Nothing. No connection is created, opened or closed in this part of
    ''' the class.
    ''' </summary>
    Private FConnection As SqlConnection
    ''' <summary>
    ''' Adding and editing default to allowed because of these initializers, while FAllowPrint and
    ''' fIsShowFindId default to False.
    ''' </summary>
    Private FAllowAddNew As Boolean = True
    Private FAllowEdit As Boolean = True
    Private FAllowPrint As Boolean
    Private fIsShowFindId As Boolean

    ''' <summary>
    ''' 浏览头的数据表
    ''' </summary>
    ''' <remarks></remarks>
    Private FdtBrowse As DataTable
    '浏览头的数据表
    Private FdtAddNewBrowse As DataTable
    ''' <summary>
    ''' FStartFlage and FVisibButton start as False, and FDtEdit starts as Nothing until a DataTable
    ''' is assigned.
    ''' </summary>
    Private FStartFlage As Boolean
    Private FVisibButton As Boolean
    Private FDtEdit As DataTable
    ''' <summary>
    ''' 用于浏览缓冲数据库用的
    ''' </summary>
    ''' <remarks></remarks>
    Private FListSqlSTR As String 'In unit,used to insert delete and update
    ''' <summary>
    ''' NowTextBox holds a reference to one TextBox, or Nothing until one is assigned.
    ''' </summary>
    Private NowTextBox As TextBox
End Class
