' Holds print-layout rows for electronic invoices in table D032_InvoicePrintSet, keyed by
' CheckSetNo. Each row stores a bank, paper offsets, and the font, top and left values of several
' printed fields. The load handler sets the table, key field and connection, builds the adapter,
' then fills the list through 重新整理 and moves to the last row through 最後一筆. FStatus ("0", or "1" or
' "2"), MyID and the Allow flags decide, through SetButtons, which navigator buttons work.
' Overridable Before/After hooks wrap add, edit, save, cancel, delete and scroll; BeforeEndEdit
' validates input and SaveMain1 copies the text boxes into row 0 of DtEdit.
Imports System.Data.SqlClient
Partial Public Class F127_電子發票列印設定
    Inherits System.Windows.Forms.Form

    Private WithEvents FBindingSource As New BindingSource
    Private WithEvents FMainDa As New SqlDataAdapter  '主檔的DataAdapter
    Private WithEvents FMainoledbDa As OleDb.OleDbDataAdapter  '主檔的DataAdapter
    Private WithEvents FDs As New DataSet
    ''' <summary>
    ''' Sets navigator state from FStatus alone: "0" enables moving, adding, editing and deleting,
    ''' and "1" or "2" enables only Save and Cancel and locks the position box. The setters of
    ''' AllowPrint, AllowAddNew and AllowEdit call it again, so changing those flags refreshes the
    ''' buttons at once.
    ''' </summary>
    Public Sub SetButtons()

        bnMoveFirst.Enabled = (FStatus = "0")
        bnMovePrevious.Enabled = (FStatus = "0")
        bnMoveNext.Enabled = (FStatus = "0")
        bnMoveLast.Enabled = (FStatus = "0")
        bnAddNew.Enabled = (FStatus = "0") And (AllowAddNew)
        ' VB string comparison treats Nothing as an empty string, so MyID <> Nothing is False both
        ' when MyID is Nothing and when it is "", and Edit, Delete, Print, Applyfor and Approv
        ' stay disabled with no current key.
        bnEdit.Enabled = (FStatus = "0") And (MyID <> Nothing) And (AllowEdit = True)
        bnSave.Enabled = (FStatus = "1" Or FStatus = "2")
        bnCancel.Enabled = (FStatus = "1" Or FStatus = "2")
        bnPrint.Enabled = (FStatus = "0") And (AllowPrint)
        bnPosition.ReadOnly = (FStatus <> "0")
        bnDelete.Enabled = (FStatus = "0") And (MyID <> Nothing) And (AllowEdit = True)
        ' bnPrint is assigned twice in this method; this second assignment is the one that takes
        ' effect, so its state follows MyID and AllowEdit rather than AllowPrint.
        bnPrint.Enabled = (FStatus = "0") And (MyID <> Nothing) And (AllowEdit = True)
        bnApplyfor.Enabled = (FStatus = "0") And (MyID <> Nothing) And (AllowEdit = True)
        bnApprov.Enabled = (FStatus = "0") And (MyID <> Nothing) And (AllowEdit = True)
        ' Button3 and Button2 are shown only while the status is "1" or "2", so they are hidden
        ' during browsing.
        Button3.Visible = (FStatus = "1" Or FStatus = "2")
        Button2.Visible = (FStatus = "1" Or FStatus = "2")

    End Sub
    Private Sub F127_電子發票列印設定_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    End Sub
    ''' <summary>
    ''' The order matters. The status and buttons are set first, StartFlage is held False while the
    ''' sort box, table name, key field and connection are set, and only then is StartFlage set True
    ''' so that 重新整理 really queries and 最後一筆 moves to the end of the loaded list.
    ''' </summary>
    Private Sub F127_電子發票列印設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        MyTableStatus = "0"
        TabControl1.Visible = False
        SetGrid_List()
        SetButtons()
        bnPrint.Visible = False
        ' While StartFlage is False, 重新整理 returns False without building or loading a query, so
        ' nothing is listed before the table name and connection are set.
        StartFlage = False
        SetTextBox()

        Me.CombSort.Items.Clear()
        With Me.CombSort.Items
            .Add("單據編號")
            .Add("銀行名稱")
        End With
        Me.CombSort.Text = "銀行名稱"
        讀取預設程式設定()
        ' Collapsed after the kept width is set: Mono's list reopens at the width it had before it collapsed.
        SplitContainer1.Panel1Collapsed = True


        IdType = 0
        With Me.TabControl1.TabPages

            FristNoTxt = "CL"
            MyIDFieldName = "CheckSetNo"

            MyTableName = "D032_InvoicePrintSet"
            MyConnection = TelverelConn
            VisibButton = True


            CreateMainAdapter()

            ' The AllowPrint setter calls SetButtons itself, so the buttons are refreshed here
            ' with the connection already assigned.
            AllowPrint = True


            ' After this point, a call to 重新整理 builds the SELECT and loads the list.
            StartFlage = True

            重新整理()
            最後一筆()
        End With
    End Sub
    ''' <summary>
    ''' Restores the sort choice and the splitter position from My.Settings (MT_ListSort and
    ''' PD_SplitterDistance), replacing the sort text set just before in Load.
    ''' </summary>
    Public Sub 讀取預設程式設定()
        Me.CombSort.Text = My.Settings.MT_ListSort
        ' A blank saved sort becomes "產品代號". 重新整理 matches neither of its two sort branches for
        ' that text, so the list is loaded with no ORDER BY.
        If Me.CombSort.Text.Trim = "" Then Me.CombSort.Text = "產品代號"

        Me.SplitContainer1.SplitterDistance = My.Settings.PD_SplitterDistance
    End Sub
#Region "公用屬性"
    Public Property IsShowFindId() As String
        Get
            Return fIsShowFindId
        End Get
        Set(ByVal value As String)
            fIsShowFindId = value
        End Set
    End Property
    Public Property ListSqlSTR() As String
        Get
            Return (Me.FListSqlSTR)
        End Get
        Set(ByVal Value As String)
            Me.FListSqlSTR = Value
        End Set
    End Property


    ''' <summary>
    ''' Wraps FStatus, the string that SetButtons reads; Load sets it to "0".
    ''' </summary>
    Public Property MyTableStatus() As String
        Get
            Return (Me.FStatus)

        End Get
        Set(ByVal Value As String)

            Me.FStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter also points BindingNavigator1 at the new BindingSource, so the navigator and MyBS
    ''' always move together.
    ''' </summary>
    Public Property MyBS() As BindingSource
        Get
            Return (Me.FBindingSource)
        End Get
        Set(ByVal Value As BindingSource)
            Me.FBindingSource = Value
            Me.BindingNavigator1.BindingSource = Value
        End Set
    End Property
    Public Property dtBrowse() As DataTable
        Get
            Return (Me.FdtBrowse)
        End Get
        Set(ByVal Value As DataTable)
            Me.FdtBrowse = Value
        End Set
    End Property
    Public Property Ds() As DataSet
        Get
            Return (Me.FDs)
        End Get
        Set(ByVal Value As DataSet)
            Me.FDs = Value
        End Set
    End Property
    Public Property dtAddNewBrowse() As DataTable
        Get
            Return (Me.FdtAddNewBrowse)
        End Get
        Set(ByVal Value As DataTable)
            Me.FdtAddNewBrowse = Value
        End Set
    End Property
    Public Property DtEdit() As DataTable
        Get
            Return (Me.FDtEdit)
        End Get
        Set(ByVal Value As DataTable)
            Me.FDtEdit = Value
        End Set
    End Property

    Public Property VisibButton() As Boolean
        Get
            Return (Me.FVisibButton)
        End Get
        Set(ByVal Value As Boolean)
            Me.FVisibButton = Value
        End Set
    End Property
    Public Property MyID() As String
        Get
            Return (Me.FID)
        End Get
        Set(ByVal Value As String)
            Me.FID = Value
        End Set
    End Property

    Public Property OldID() As String
        Get
            Return (Me.OID)
        End Get
        Set(ByVal Value As String)
            Me.OID = Value
        End Set
    End Property

    Public Property NowID() As String
        Get
            Return (Me.NID)
        End Get
        Set(ByVal Value As String)
            Me.NID = Value
        End Set
    End Property
    Public Property IsChangeFlag() As Boolean
        Get
            Return (Me.IsChangeFlg)
        End Get
        Set(ByVal Value As Boolean)
            Me.IsChangeFlg = Value
        End Set
    End Property
    Public Property beEdit() As Boolean
        Get
            Return (Me.beEditFlag)
        End Get
        Set(ByVal Value As Boolean)
            Me.beEditFlag = Value
        End Set
    End Property
    Public Property beAddNew() As Boolean
        Get
            Return (Me.beAddNewFlag)
        End Get
        Set(ByVal Value As Boolean)
            Me.beAddNewFlag = Value
        End Set
    End Property

    Public Property MyTableName() As String
        Get
            Return (Me.FTableName)
        End Get
        Set(ByVal Value As String)
            Me.FTableName = Value
        End Set
    End Property
    Public Property MyIDFieldName() As String
        Get
            Return (Me.FIDFieldName)
        End Get
        Set(ByVal Value As String)
            Me.FIDFieldName = Value
        End Set
    End Property
    Public Property MyConnection() As SqlClient.SqlConnection
        Get
            Return (Me.FConnection)
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            Me.FConnection = Value
        End Set
    End Property

    Public Property AllowPrint() As Boolean
        Get
            Return (Me.FAllowPrint)
        End Get
        Set(ByVal Value As Boolean)
            Me.FAllowPrint = Value
            Me.SetButtons()
        End Set
    End Property
    Public Property StartFlage() As Boolean  '做為啟動控管用,如在F127_電子發票列印設定_Load,初設值設為False.
        '在所有屬性設定完後,再設為true
        Get
            Return (Me.FStartFlage)
        End Get
        Set(ByVal Value As Boolean)
            Me.FStartFlage = Value
        End Set
    End Property

    ''' <summary>
    ''' Like AllowEdit and AllowPrint, this setter calls SetButtons, so the new permission shows on
    ''' the toolbar without a separate refresh.
    ''' </summary>
    Public Property AllowAddNew() As Boolean
        Get
            Return (Me.FAllowAddNew)
        End Get
        Set(ByVal Value As Boolean)
            Me.FAllowAddNew = Value
            Me.SetButtons()
        End Set
    End Property
    Public Property AllowEdit() As Boolean
        Get
            Return (Me.FAllowEdit)
        End Get
        Set(ByVal Value As Boolean)
            Me.FAllowEdit = Value
            Me.SetButtons()
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Gives txtID a 3D border before a new row is entered and always allows the add to go on.
    ''' </summary>
    Public Function BeforeAddNew() As Boolean
        txtID.BorderStyle = BorderStyle.Fixed3D
        Return True

    End Function
    Public Overridable Sub ChangeUpdate()

    End Sub
    Public Overridable Sub AfterAddNew()
    End Sub
    Public Overridable Sub AfterOpenMdb()

    End Sub
    Public Overridable Sub AfterCancel()


    End Sub
    ''' <summary>
    ''' Empty overridable hook: this class adds no behavior here, and any behavior comes from an
    ''' override.
    ''' </summary>
    Public Overridable Sub Serach()

    End Sub
    Public Overridable Sub Find()

    End Sub
    Public Overridable Sub SetTextBox()

    End Sub

    ''' <summary>
    ''' Precondition: DtEdit must already hold at least one row, because every write goes to Rows(0)
    ''' and an empty table throws on the first access. BeginEdit and EndEdit group all the field
    ''' writes into one row edit.
    ''' </summary>
    Public Sub SaveMain1()  '新增時，把資料填到程式產生的DataTable

        With DtEdit
            .Rows(0).BeginEdit()
            .Rows(0).Item("CheckSetNo") = Me.txtID.Text
            .Rows(0).Item("Bank") = Me.TextBank.Text
            ' Val reads the leading number and ignores the rest, so "12.5mm" stores 12.5, and
            ' blank or non-numeric text stores 0 instead of failing.
            .Rows(0).Item("Paper_Left") = Val(Me.TextPaper_Left.Text)
            .Rows(0).Item("Paper_Top") = (Val(Me.TextPaper_Top.Text))
            .Rows(0).Item("Paper_Distance") = (Val(Me.TextPaper_Distance.Text))
            .Rows(0).Item("InvoiceeNo_FontName") = Me.TextTitleFontName.Text
            .Rows(0).Item("InvoiceeNo_FontSize") = (Val(Me.TextTitleFontSize.Text))
            .Rows(0).Item("InvoiceeNo_FontBold") = (Val(Me.TextTitleFontBold.Text))
            .Rows(0).Item("InvoiceeNo_Top") = (Val(Me.TextTitleTop.Text))
            .Rows(0).Item("InvoiceeNo_Left") = (Val(Me.TextTitleLeft.Text))


            .Rows(0).Item("Customer_FontName") = Me.TextCapitalizationFontName.Text
            .Rows(0).Item("Customer_FontSize") = (Val(Me.TextCapitalizationFontSize.Text))
            .Rows(0).Item("Customer_FontBold") = (Val(Me.TextCapitalizationFontBold.Text))
            .Rows(0).Item("Customer_Top") = (Val(Me.TextCapitalizationTop.Text))
            .Rows(0).Item("Customer_Left") = (Val(Me.TextCapitalizationLeft.Text))

            .Rows(0).Item("Address_FontName") = Me.TextAmountFontName.Text
            .Rows(0).Item("Address_FontSize") = (Val(Me.TextAmountFontSize.Text))
            .Rows(0).Item("Address_FontBold") = (Val(Me.TextAmountFontBold.Text))
            .Rows(0).Item("Address_Top") = (Val(Me.TextAmountTop.Text))
            .Rows(0).Item("Address_Left") = (Val(Me.TextAmountLeft.Text))

            .Rows(0).Item("YearFontName") = Me.TextYearFontName.Text
            .Rows(0).Item("YearFontSize") = (Val(Me.TextYearFontSize.Text))
            .Rows(0).Item("YearFontBold") = (Val(Me.TextYearFontBold.Text))
            .Rows(0).Item("YearTop") = (Val(Me.TextYearTop.Text))
            .Rows(0).Item("YearLeft") = (Val(Me.TextYearLeft.Text))


            .Rows(0).Item("MonthTop") = (Val(Me.TextMonthTop.Text))
            .Rows(0).Item("MonthLeft") = (Val(Me.TextMonthLeft.Text))
            .Rows(0).Item("DayTop") = (Val(Me.TextDayTop.Text))
            .Rows(0).Item("DayLeft") = (Val(Me.TextDayLeft.Text))
            ' beAddNew chooses which audit pair is stamped. On add, the create user and an
            ' eight-digit yyyyMMdd date go into the create boxes. On edit, they go into the modify
            ' boxes, and the create boxes keep what they held.
            If beAddNew = True Then
                Me.TxtCreateUser.Text = UserName
                Me.txtCreateDate.Text = Val(Format(Now, "yyyyMMdd"))
            Else
                Me.txtModiftUser.Text = UserName
                Me.txtModifyDate.Text = Val(Format(Now, "yyyyMMdd"))
            End If
            ' Both audit pairs are written from the text boxes every time, so the pair not stamped
            ' above is saved with its existing box contents, and blank date text saves as 0.
            .Rows(0).Item("CreateUser") = Me.TxtCreateUser.Text
            .Rows(0).Item("CreateDate") = Val(Me.txtCreateDate.Text)
            .Rows(0).Item("ModifyUser") = Me.txtModiftUser.Text
            .Rows(0).Item("ModifyDate") = Val(Me.txtModifyDate.Text)
            .Rows(0).EndEdit()
        End With
    End Sub
    Public Overridable Sub AddNew()

    End Sub
    Public Overridable Function BeforeEdit() As Boolean


        Return True

    End Function

    Public Overridable Function BeforePrint() As Boolean
        Return True

    End Function
    ''' <summary>
    ''' Builds the list query from MyTableName and the sort box and hands it to S001_Load載入清單. It
    ''' returns False only when StartFlage is False.
    ''' </summary>
    Public Overridable Function 重新整理() As Boolean

        Dim WheSTR As String
        Dim SorSTR As String
        If StartFlage = False Then
            Return False
        End If
        WheSTR = ""
        SorSTR = ""
        ' The list is ordered by the column chosen in the sort box; any other text leaves it in no
        ' set order.
        If CombSort.Text = "單據編號" Then SorSTR = " ORDER BY " & MyIDFieldName
        If CombSort.Text = "銀行名稱" Then SorSTR = " ORDER BY Bank"
        ' Example: with sort "單據編號" and key CheckSetNo, the text is "SELECT D032_InvoicePrintSet.*
        ' FROM D032_InvoicePrintSet  ORDER BY CheckSetNo". The double space comes from the empty
        ' WheSTR.
        ListSqlSTR = "SELECT " & MyTableName & ".* FROM " & MyTableName & " " & WheSTR & SorSTR
        Call S001_Load載入清單(ListSqlSTR)
        Return True


    End Function
    ''' <summary>
    ''' Deletion goes ahead only when GetUserAdmission returns True for the delete right under
    ''' "電子發票列印設定".
    ''' </summary>
    Public Overridable Function BeforeDelete() As Boolean

        If GetUserAdmission("電子發票列印設定", "電子發票列印設定", "刪除", True) = False Then
            Return False

        Else
            Return True

        End If


    End Function

    ''' <summary>
    ''' Returns an empty string, so this class supplies no generated key.
    ''' </summary>
    Public Overridable Function GetNewId() As String
        Return ""

    End Function
    Public Overridable Sub AfterEdit()

    End Sub
    ''' <summary>
    ''' Clears both the add and edit flags after a save, so a later SaveMain1 call stamps the modify
    ''' fields unless beAddNew is set again.
    ''' </summary>
    Public Overridable Sub AfterUpdate()
        Me.beEdit = False
        Me.beAddNew = False

    End Sub

    ''' <summary>
    ''' Switches to the first tab before checking, so the message refers to a visible page. It
    ''' rejects the save only when TextPaper_Left is blank or whitespace and checks no other field.
    ''' </summary>
    Public Function BeforeEndEdit() As Boolean

        Me.TabControl1.SelectedIndex = 0

        If TextPaper_Left.Text.Trim = "" Then
            MsgBox("物料名稱必須輸入。")
            Return False
        End If
        Return True

    End Function

    Public Overridable Sub AfterEndEdit()

    End Sub
    ''' <summary>
    ''' It asks only when IsChangeFlag is True. Answering No returns False so editing continues, and
    ''' an unchanged record cancels without a prompt.
    ''' </summary>
    Public Overridable Function BeforeCancelEdit() As Boolean
        If IsChangeFlag = True Then
            If MsgBox("資料已經變更，是否確定放棄 ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return (False)
            Else
                Return (True)
            End If

        End If
        Return True
    End Function
    Public Overridable Sub AfterCancelEdit()

    End Sub
    Public Overridable Sub BeforeLoad()

    End Sub

    Public Overridable Sub LoadData()

    End Sub
    Public Overridable Sub AfterLoad()

    End Sub
    Public Overridable Function BeforeScroll() As Boolean
        Return True

    End Function
    Public Overridable Sub AfterScroll()


    End Sub

    Public Overridable Sub FillData(ByVal Id As String)

    End Sub

    ''' <summary>
    ''' Returns True without writing anything, so this class reports every update as successful.
    ''' </summary>
    Public Overridable Function UpdateData() As Boolean
        Return True
    End Function
    Public Overridable Sub Set_Controls(ByVal InEditFlag As Boolean)

    End Sub
    Public Overridable Sub SetDefaultValue()
    End Sub

    ''' <summary>
    ''' Empty overridable print hook: this class prints nothing itself.
    ''' </summary>
    Public Overridable Sub DoPrint()

    End Sub
End Class
