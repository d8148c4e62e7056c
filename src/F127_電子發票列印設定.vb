' Designer-side part of a Windows Form that sets up its Dispose override, its controls and its
' private state. Paired ...Left/...Top NumericUpDown controls are declared for the amount,
' capitalization, title, year, month and day items, alongside paper Left, Top and Distance inputs.
' The remaining fields hold edit and add-new flags, an SQL connection, data tables, label-dragging
' state and six font settings that the form's other code shares.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F127_電子發票列印設定
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), and
            ' only when it was actually created.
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
    ''' WithEvents lets Handles clauses in other parts of this partial class bind to these controls'
    ''' events, and Friend gives the rest of the assembly access to them.
    ''' </summary>
    Friend WithEvents TextAmountLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextAmountTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextCapitalizationLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextCapitalizationTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextTitleLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextDayTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextMonthLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextMonthTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextYearLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextYearTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextDayLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextPaper_Left As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextPaper_Top As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextPaper_Distance As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents picTitlePictue As System.Windows.Forms.PictureBox

    Private fFristNoTxt As String
    Private FStatus As String
    Private FID As String
    Private OID As String
    Private NID As String
    Private IsChangeFlg As Boolean
    Private beEditFlag As Boolean
    Private beAddNewFlag As Boolean
    Private FTableName As String
    Private FIDFieldName As String
    Private FConnection As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' FAllowAddNew and FAllowEdit start as True, while FAllowPrint and every other Boolean here
    ''' start as False.
    ''' </summary>
    Private FAllowAddNew As Boolean = True
    Private FAllowEdit As Boolean = True
    Private FAllowPrint As Boolean
    Private fIsShowFindId As Boolean
    Private FdtBrowse As System.Data.DataTable
    Private FdtAddNewBrowse As System.Data.DataTable
    Private FStartFlage As Boolean
    Private FVisibButton As Boolean
    Private FDtEdit As System.Data.DataTable
    Private FListSqlSTR As String
    Private NowTextBox As Object
    Private IdType As Integer
    Private mblnPhotoExist As Boolean
    Private mbMoving As Boolean
    Private MoveLabel As System.Windows.Forms.Label
    Private MovX As Single
    Private Movy As Single
    ''' <summary>
    ''' Because these are typed Object, any member access on them is late-bound, which Option Strict
    ''' Off permits.
    ''' </summary>
    Private MoveLeft As Object
    Private MoveTop As Object
    Private TitleFont As CompanyFontSetBas.FontSetingX
    Private LabAmountFont As CompanyFontSetBas.FontSetingX
    Private CapitalizationFont As CompanyFontSetBas.FontSetingX
    Private YearFont As CompanyFontSetBas.FontSetingX
    Private MonthFont As CompanyFontSetBas.FontSetingX
    Private DayFont As CompanyFontSetBas.FontSetingX

End Class
