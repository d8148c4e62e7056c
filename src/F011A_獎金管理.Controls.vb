' Declares the controls and form-wide state fields of a Windows Forms form, and overrides Dispose
' to release the form's component container before the base form cleans up. Every state field is
' declared without an initializer, so it starts as Nothing, False or zero until assigned.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F011A_獎金管理
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit dispose (disposing True) and only if
            ' one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LabSubpoenaNo As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox

    Dim Ds, dDs As DataSet

    '----- DataTable -----
    Dim dtBrowse, dtFindBrowse, dtDetails As DataTable
    Dim dtDeliveryBrowse As DataTable
    Dim DtEdit As DataTable

    Dim StartFlage As Boolean
    Dim MyId, OldID As String

    ''' <summary>
    ''' These are typed Object, so any member call on them is late-bound and resolved at run time.
    ''' </summary>
    Dim MainDateAdapter, DetilAdapter, MainBuilder, DetilBuilder As Object
    Dim rel As DataRelation
    Dim beAddnew, beEdit, beChange As Boolean


    Dim NowTextBox As TextBox
    Dim FristNoTxt, MyIDFieldName, MyTableName, DetialTableName, DetialIDFieldName As String
    Dim ShowUnitPriceFlag As Integer

    Dim NexttBox As Object 'Next 的目標
    Dim Cell_X, Cell_y As Integer
    Dim addDeleteRec As Integer
    ''' <summary>
    ''' These arrays have no bounds yet, so they stay Nothing until sized or assigned.
    ''' </summary>
    Dim DeleteRecDATA() As Long
    Dim DeleteLabNo(), DeleteProductNo() As String

    Dim ListBoxFlag As Boolean
    Dim ListObject As Object

End Class
