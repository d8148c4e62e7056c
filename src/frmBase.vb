' A base form for maintaining one record at a time: a toolbar moves a status string between "0"
' (no edit under way), "1" (set by add new) and "2" (set by edit), and SetButtons enables toolbar
' items from that status and the Allow flags. Move and search buttons query MyTableName on
' MyConnection by MyIDFieldName through 查詢單值, store the found key in MyID and pass it to FillData.
' Derived forms supply the real data work by overriding the empty or always-true hooks, which the
' click handlers call in a fixed order. MyConnection, MyTableName and MyIDFieldName must be set
' before any move or search button is clicked, and MyBS before cancel is used.
Imports System
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class frmBase

    ''' <summary>
    ''' The form sets only "0", "1" and "2" here, always through MyTableStatus; SetButtons and
    ''' SearchTextBox_TextChanged read this field directly.
    ''' </summary>
    Private FStatus As String                       '表格是呼叫狀態
    ''' <summary>
    ''' Move queries compare against this key and FillData receives it; Nothing and "" both count as
    ''' no current record and disable bnEdit.
    ''' </summary>
    Private FID As String                           '表格單頭目前ID
    ''' <summary>
    ''' This form only reads it: cancelling while the status is 1 copies it back into MyID, so it
    ''' must hold the key that was shown before the add.
    ''' </summary>
    Private OID As String
    ''' <summary>
    ''' bnEndEdit_Click parks MyID here across ControlsStatus and AfterEndEdit, then copies it back
    ''' before FillData.
    ''' </summary>
    Private NID As String
    ''' <summary>
    ''' When True, BeforeCancelEdit asks before discarding; save and cancel reset it to False.
    ''' </summary>
    Private IsChangeFlg As Boolean = False
    ''' <summary>
    ''' Set True by bnEdit_Click after AfterEdit; cleared by cancel and by AfterUpdate.
    ''' </summary>
    Private beEditFlag As Boolean = False
    Private beAddNewFlag As Boolean = False

    Private FTableName As String                    '表格本身資料表名稱(固定不動)
    Private FIDFieldName As String                  '單頭顯示欄名
    Private FConnection As SqlClient.SqlConnection  '單頭資料庫連結
    Private FAllowAddNew As Boolean = True          '是否允許來用新增資料
    Private FAllowEdit As Boolean = True            '是否允許來用編輯資料
    Private FAllowPrint As Boolean = False          '是否允許來用列印資料
    ''' <summary>
    ''' Declared WithEvents so FBindingSource_PositionChanged is wired to whatever source MyBS
    ''' assigns.
    ''' </summary>
    Private WithEvents FBindingSource As BindingSource
    ''' <summary>
    ''' ControlsStatus reads it through IsShowFindId to decide whether the ID search box and button
    ''' may appear.
    ''' </summary>
    Private fIsShowFindId As Boolean = False  '是否顯示 可輸入ID搜尋 Box 欄
    
    ''' <summary>
    ''' Derives each Enabled state from FStatus: in "0" navigation is on, add and print depend on
    ''' their Allow flags, edit also needs a current ID, search needs text; in "1" or "2" only end
    ''' edit and cancel are on and the search box turns read-only. It holds no state of its own, so
    ''' it must run after every status change.
    ''' </summary>
    Private Sub SetButtons()

        bnFirst.Enabled = FStatus = "0"
        bnPrevious.Enabled = FStatus = "0"
        bnNext.Enabled = FStatus = "0"
        bnLast.Enabled = FStatus = "0"
        bnAddNew.Enabled = (FStatus = "0") And AllowAddNew
        ' For example status "0", AllowEdit True and MyID "" gives False, because VB treats "" and
        ' Nothing as equal here.
        bnEdit.Enabled = FStatus = "0" And MyID <> Nothing And AllowEdit
        bnEndEdit.Enabled = FStatus = "1" Or FStatus = "2"
        bnCancelEdit.Enabled = FStatus = "1" Or FStatus = "2"
        bnSearch.Enabled = (FStatus = "0") And SearchTextBox.Text <> ""

        bnPrint.Enabled = (FStatus = "0") And AllowPrint
        SearchTextBox.ReadOnly = FStatus <> "0"
    End Sub

    Private Sub frmBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Status must be "0" before SetButtons, otherwise every status test fails and the whole
        ' toolbar starts disabled.
        MyTableStatus = "0"

        SetButtons()

        Me.Left = 0
        Me.Top = 0
    End Sub

    Public Property IsShowFindId As String
        Get
            Return Me.fIsShowFindId
        End Get
        Set(ByVal value As String)
            Me.fIsShowFindId = value
        End Set
    End Property

    ''' <summary>
    ''' The setter does not refresh the toolbar; callers follow it with SetButtons.
    ''' </summary>
    Public Property MyTableStatus() As String

        Get
            Return FStatus
        End Get
        Set(ByVal Value As String)
            FStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Also points BaseBindingNavigator at the same source, so both use one position;
    ''' bnCancelEdit_Click calls CancelEdit on it.
    ''' </summary>
    Public Property MyBS() As BindingSource
        Get
            Return FBindingSource
        End Get
        Set(ByVal Value As BindingSource)
            FBindingSource = Value
            BaseBindingNavigator.BindingSource = Value

        End Set
    End Property

    Public Property MyID() As String
        Get
            Return FID
        End Get
        Set(ByVal Value As String)
            FID = Value
        End Set
    End Property
    Public Property OldID() As String
        Get
            Return OID
        End Get
        Set(ByVal Value As String)
            OID = Value
        End Set
    End Property
    Public Property NowID() As String
        Get
            Return NID
        End Get
        Set(ByVal Value As String)
            NID = Value
        End Set
    End Property
    Public Property IsChangeFlag() As Boolean
        Get
            Return (IsChangeFlg)
        End Get
        Set(ByVal Value As Boolean)
            IsChangeFlg = Value
        End Set
    End Property
    Public Property beEdit() As Boolean
        Get
            Return (beEditFlag)
        End Get
        Set(ByVal Value As Boolean)
            beEditFlag = Value
        End Set
    End Property
    Public Property beAddNew() As Boolean
        Get
            Return (beAddNewFlag)
        End Get
        Set(ByVal Value As Boolean)
            beAddNewFlag = Value
        End Set
    End Property
    Public Property MyTableName() As String
        Get
            Return FTableName
        End Get
        Set(ByVal Value As String)
            FTableName = Value
        End Set
    End Property

    Public Property MyIDFieldName() As String
        Get
            Return FIDFieldName
        End Get
        Set(ByVal Value As String)
            FIDFieldName = Value
        End Set
    End Property

    Public Property MyConnection() As SqlClient.SqlConnection
        Get
            Return FConnection
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            FConnection = Value
        End Set
    End Property


    '是否允許來用列印資料
    Public Property AllowPrint() As Boolean
        Get
            Return (FAllowPrint)
        End Get
        Set(ByVal value As Boolean)
            ' Before Load FStatus is Nothing, so the SetButtons call below leaves the
            ' status-dependent buttons disabled until Load sets "0".
            FAllowPrint = value
            SetButtons()
        End Set
    End Property


    '是否允許來用新增資料
    Public Property AllowAddNew() As Boolean
        Get
            Return (FAllowAddNew)
        End Get
        Set(ByVal Value As Boolean)
            FAllowAddNew = Value
            SetButtons()
        End Set
    End Property

    '是否允許來用編輯資料
    Public Property AllowEdit() As Boolean
        Get
            Return (FAllowEdit)
        End Get
        Set(ByVal Value As Boolean)
            FAllowEdit = Value
            SetButtons()
        End Set
    End Property

    Public Overridable Function BeforeAddNew() As Boolean
        ' Returning False stops bnAddNew_Click before AddNew, leaving status and controls as they
        ' were.
        Return True
    End Function

    Public Overridable Sub ChangeUpdate()
    End Sub

    Public Overridable Sub AfterAddNew()
    End Sub
    Public Overridable Sub Serach()
    End Sub
    Public Overridable Sub Find()
    End Sub

    Public Overridable Sub AddNew()
    End Sub
    Public Overridable Function BeforeEdit() As Boolean
        Return True
    End Function
    Public Overridable Sub AfterEdit()
    End Sub

    Public Overridable Sub AfterUpdate()
        ' Overrides that skip the base call leave both edit flags set.
        beEdit = False
        beAddNew = False

    End Sub
    Public Overridable Function BeforeEndEdit() As Boolean
        Return True
    End Function
    Public Overridable Sub AfterEndEdit()
    End Sub

    Public Overridable Function BeforeCancelEdit() As Boolean
        ' Asks only when data is marked changed; answering No keeps the form in add or edit mode.
        If IsChangeFlag Then
            If MsgBox("資料已經變更，是否確定放棄 ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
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
        ' Returning False stops each move button before its query runs.
        Return True
    End Function
    Public Overridable Sub AfterScroll()
    End Sub

    ''' <summary>
    ''' Called with MyID after each successful move, search, save and cancel; overrides load the
    ''' record for that key.
    ''' </summary>
    Public Overridable Sub FillData(ByVal Id As String)

        '填單頭資料
    End Sub

    ''' <summary>
    ''' bnEndEdit_Click treats True as saved and leaves the status as it is on False; an exception
    ''' sends it back to the status it had before.
    ''' </summary>
    Public Overridable Function UpdateData() As Boolean
        Return True
        '存資料
    End Function

    ''' <summary>
    ''' ControlsStatus calls this last, after the toolbar has switched, with the same flag.
    ''' </summary>
    Public Overridable Sub Set_Controls(ByVal InEditFlag As Boolean)
        '設定欄位的Enable


    End Sub

    Public Overridable Sub SetDefaultValue()
        '設定欄位的預設值
    End Sub

    Public Overridable Sub DoPrint()
        '執行 列印
    End Sub

    Public Overridable Function DeleteData() As Boolean
        ' True makes BnDelete_Click call LoadData; False leaves the form untouched.
        Return True

    End Function

    Private Sub bnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAddNew.Click


        ' AddNew runs before the status becomes "1"; SetDefaultValue follows ControlsStatus(True)
        ' so defaults land after Set_Controls has enabled the fields, and AfterAddNew sees them.
        If BeforeAddNew() Then
            AddNew()
            MyTableStatus = "1"
            ControlsStatus(True)
            SetDefaultValue()
            AfterAddNew()
        End If

        ' Runs whether or not the hook allowed the add.
        SetButtons()

    End Sub

    Private Sub bnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnEdit.Click

        If BeforeEdit() Then
            ' beEdit is set only after AfterEdit, so AfterEdit still sees its earlier value.
            MyTableStatus = "2"
            ControlsStatus(True)
            AfterEdit()
            beEdit = True
        End If

        SetButtons()

    End Sub
    Private Sub bnEndEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnEndEdit.Click

        Dim mOldTableStatus As String
        If BeforeEndEdit() Then
            ' Kept so a failed save can put the form back into add or edit mode.
            mOldTableStatus = MyTableStatus
            ' Validate pushes pending control values into their bindings before UpdateData reads
            ' them.
            Me.Validate()

            Try
                If UpdateData() Then


                    ' An override of UpdateData may have changed MyID, for example to a newly
                    ' created key; that value is what FillData reloads.
                    NowID = MyID
                    ControlsStatus(False)
                    AfterEndEdit()


                    If MyTableStatus = 1 Then
                        MyID = NowID
                    Else
                        MyID = NowID
                    End If
                    ' Status, change flag and displayed record are all reset only after a
                    ' successful save.
                    MyTableStatus = "0"
                    IsChangeFlag = False
                    FillData(MyID)
                Else
                    '不存檔
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "操作錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The catch does not call ControlsStatus; only the status string is restored.
                MyTableStatus = mOldTableStatus
            End Try

        End If

        SetButtons()

    End Sub
    Private Sub bnCancelEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnCancelEdit.Click


        If BeforeCancelEdit() Then

            ' Discards pending edits on the bound source before the layout switches back.
            MyBS.CancelEdit()
            ControlsStatus(False)
            AfterCancelEdit()
            ' When the status is 1, MyID returns to OldID and the record from before the add is
            ' reloaded; in edit mode MyID is unchanged and the same record is refetched.
            If MyTableStatus = 1 Then
                MyID = OldID
            Else
            End If
            MyTableStatus = "0"
            IsChangeFlag = False
            beEdit = False
            FillData(MyID)
        End If

        SetButtons()

    End Sub

    ''' <summary>
    ''' The value that mCmd returns on MyConnection, which is opened for it and closed again, also
    ''' when the command throws.
    ''' </summary>
    Private Function 查詢單值(ByVal mCmd As SqlClient.SqlCommand) As Object
        MyConnection.Open()
        Try
            Return mCmd.ExecuteScalar
        Finally
            MyConnection.Close()
        End Try
    End Function

    Private Sub bnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnFirst.Click


        If BeforeScroll() Then
            Dim mCmd As SqlClient.SqlCommand

            ' MIN of the key column picks the first record in key order.
            Dim mSQL = "SELECT MIN(" & MyIDFieldName & ") AS ID FROM " & MyTableName

            Dim mId As String

            mCmd = New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = MyConnection

            ' MyConnection must be assigned and closed before any move button is used. Open throws
            ' on a connection that is already open.
            ' On an empty table MIN returns DBNull, and DBNull.ToString gives "". The check
            ' below then treats it as no record.
            mId = 查詢單值(mCmd).ToString

            If mId <> Nothing Then

                MyID = mId

                FillData(MyID)
                MyTableStatus = "0"

                AfterScroll()

            End If

            SetButtons()

        End If


    End Sub

    Private Sub bnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPrevious.Click

        If BeforeScroll() Then

            Dim mCmd As SqlClient.SqlCommand
            ' TOP 1 of the keys below @ID in descending order gives the nearest smaller key: with
            ' keys A001, A002, A003 and MyID A002 the result is A001.
            Dim mSQL = "SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & " WHERE " & MyIDFieldName & " < @ID ORDER BY " & MyIDFieldName & " DESC"
            Dim mId As String

            mCmd = New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = MyConnection
            ' If(MyID, "") sends an empty string rather than a null value when no record is
            ' current.
            mCmd.Parameters.AddWithValue("@ID", If(MyID, ""))

            ' With no smaller key the query returns no row, ExecuteScalar gives Nothing, the test
            ' below fails and the current record stays.
            mId = 查詢單值(mCmd)

            If mId <> Nothing Then

                MyID = mId

                FillData(MyID)


                MyTableStatus = "0"

                AfterScroll()

            End If

            SetButtons()

        End If

    End Sub

    Private Sub bnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnNext.Click

        If BeforeScroll() Then

            ' With no current record Next does nothing; with keys A001 to A003 and MyID A002 it
            ' moves to A003, and on A003 it stays put.
            If MyID <> Nothing Then

                Dim mCmd As SqlClient.SqlCommand
                Dim mSQL = "SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & " WHERE " & MyIDFieldName & " > @ID ORDER BY " & MyIDFieldName
                Dim mId As String

                mCmd = New SqlClient.SqlCommand
                mCmd.CommandText = mSQL
                mCmd.Connection = MyConnection
                mCmd.Parameters.AddWithValue("@ID", MyID)

                mId = 查詢單值(mCmd)

                If mId <> Nothing Then

                    MyID = mId

                    FillData(MyID)
                    MyTableStatus = "0"
                    AfterScroll()

                End If

            End If

        End If

        ' Unlike the other move buttons, this runs even when BeforeScroll returns False.
        SetButtons()

    End Sub

    Private Sub bnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnLast.Click

        If BeforeScroll() Then

            Dim mCmd As SqlClient.SqlCommand
            ' MAX of the key column picks the last record in key order; an empty table yields ""
            ' and nothing moves, as in bnFirst_Click.
            Dim mSQL = "SELECT TOP 1 MAX(" & MyIDFieldName & ") AS ID FROM " & MyTableName
            Dim mId As String

            mCmd = New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = MyConnection

            mId = 查詢單值(mCmd).ToString

            If mId <> Nothing Then

                MyID = mId

                FillData(MyID)
                MyTableStatus = "0"

                AfterScroll()

            End If

            SetButtons()

        End If

    End Sub
    Private Sub frmBase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only while adding or editing; Button2 (No) is the default, so Enter keeps the
        ' form open, and Yes closes without UpdateData.
        If MyTableStatus <> "0" Then
            If MessageBox.Show("資料尚未儲存, 仍要離開本作業嗎?", "資料未儲存", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then

                e.Cancel = True
            Else
                e.Cancel = False
            End If

        End If
    End Sub
    Private Sub FBindingSource_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FBindingSource.PositionChanged

    End Sub
  
    Private Sub bnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSearch.Click


        ' Looks for an exact key match; BeforeLoad, FillData and AfterLoad run only when it is
        ' found.
        If SearchTextBox.Text <> Nothing Then
            Dim mCmd As SqlClient.SqlCommand
            Dim mSQL = "SELECT TOP 1 " & MyIDFieldName & " FROM " & MyTableName & " WHERE " & MyIDFieldName & " = @ID"
            Dim mId As String

            mCmd = New SqlClient.SqlCommand
            mCmd.CommandText = mSQL
            mCmd.Connection = MyConnection
            mCmd.Parameters.AddWithValue("@ID", SearchTextBox.Text)

            mId = 查詢單值(mCmd)

            If mId <> Nothing Then

                MyID = mId
                BeforeLoad()
                FillData(MyID)
                AfterLoad()

            End If

            ' The status reset and AfterScroll run even when no match was found.
            MyTableStatus = "0"

            AfterScroll()

        End If


    End Sub

    Private Sub SearchTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchTextBox.Click


    End Sub

    Private Sub SearchTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox.TextChanged
        ' Keeps the search button in step with the text between SetButtons calls.
        bnSearch.Enabled = (FStatus = "0") And SearchTextBox.Text <> ""

    End Sub

    Private Sub bnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPrint.Click

        DoPrint()
    End Sub

    ''' <summary>
    ''' In edit mode only end edit and cancel stay visible; every navigation, add, delete, print,
    ''' exit and search item is hidden. The search box and button show only when IsShowFindId is on
    ''' and no edit is under way.
    ''' </summary>
    Private Sub ControlsStatus(ByVal InEditFlag As Boolean)

        bnList.Visible = Not InEditFlag
        bnAddNew.Visible = Not InEditFlag
        bnEdit.Visible = Not InEditFlag
        bnEndEdit.Visible = InEditFlag
        BnDelete.Visible = Not InEditFlag
        bnCancelEdit.Visible = InEditFlag
        If IsShowFindId Then
            bnSearch.Visible = Not InEditFlag
            SearchTextBox.Visible = Not InEditFlag
        Else
            bnSearch.Visible = False
            SearchTextBox.Visible = False
        End If


        bnExit.Visible = Not InEditFlag
        bnPrint.Visible = Not InEditFlag
        bnSearchData.Visible = Not InEditFlag

        bnFirst.Visible = Not InEditFlag
        bnPrevious.Visible = Not InEditFlag
        bnNext.Visible = Not InEditFlag
        bnLast.Visible = Not InEditFlag
        SearchTextBox.Visible = IsShowFindId And Not InEditFlag


        BindingNavigatorSeparator1.Visible = Not InEditFlag
        toolStripSeparator.Visible = Not InEditFlag
        BindingNavigatorSeparator2.Visible = Not InEditFlag

        Set_Controls(InEditFlag)

    End Sub
    Private Sub BnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BnDelete.Click
        ' After a confirmed and successful DeleteData, LoadData refreshes; the status is not
        ' changed.
        If MsgBox("確定刪除這筆資料嗎? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If DeleteData() = True Then
                LoadData()
            End If
        End If
    End Sub
    Private Sub bnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bnExit.Click
        ' Close raises FormClosing, which prompts again only if the status is not "0".
        If MsgBox("離開嗎? ", MsgBoxStyle.YesNo, "詢問") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Public Overridable Sub ModuleCombo()
        
    End Sub

    Private Sub ToolStripComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forwards to the overridable ModuleCombo hook.
        ModuleCombo()

    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub bnSearchData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSearchData.Click
        '查詢資料
        Serach()

    End Sub
    Public Sub FindBildingSource(ByVal customerId As String)
        ' Builds the filter as text with no quoting: MyIDFieldName "CustNo" and customerId "15"
        ' give "CustNo= 15".
        MyBS.Filter = Me.MyIDFieldName & "= " & customerId
    End Sub

End Class
