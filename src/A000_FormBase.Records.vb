' Supplies the shared record-maintenance behaviour of a header-and-lines form: browsing records by
' key, then adding, editing, saving, cancelling and deleting them, on SQL Server or OLE DB as
' SqlVerFlag selects. CreateMainAdapter and CreateDetailsAdapter build the adapters and the "Edit"
' and "Details" tables in Ds. OpenMdb fills those tables for one key, and the toolbar handlers
' move the form between browse ("0"), add ("1") and edit ("2") through MyTableStatus. SetButtons
' and ControlsStatus turn that state into enabled and visible controls. ToSave2 and DeleteData
' write the lines and then the header inside one transaction. Derived forms plug in through
' Overridable hooks called at fixed points: Before* functions can stop an action and After* subs
' run once it has happened.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class A000_FormBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OLE DB adapter pair, used in place of MainDa and DetilAd whenever SqlVerFlag is False.
    ''' </summary>
    Private WithEvents FMainoledbDa As OleDbDataAdapter
    Private WithEvents FDetilOledbAd As OleDbDataAdapter
    ''' <summary>
    ''' Holds the "Edit" (header) and "Details" (lines) tables that the save and delete code
    ''' updates; the list query also names "Browsers".
    ''' </summary>
    Private WithEvents FDs As DataSet

    Public Sub SetButtons()

        ' Status "0" is browsing. Navigation works only there, so a half-entered record can't be
        ' left by scrolling.
        bnMoveFirst.Enabled = FStatus = "0"
        bnMovePrevious.Enabled = FStatus = "0"
        bnMoveNext.Enabled = FStatus = "0"
        bnMoveLast.Enabled = FStatus = "0"
        bnAddNew.Enabled = FStatus = "0" And AllowAddNew
        ' VB compares a String to Nothing as if it were "", so a MyID of "" also counts as no
        ' current record and leaves Edit disabled.
        bnEdit.Enabled = FStatus = "0" And Not (MyID = Nothing) And AllowEdit
        ' Save and Cancel are enabled only in add ("1") or edit ("2").
        bnSave.Enabled = FStatus = "1" Or FStatus = "2"
        bnCancel.Enabled = FStatus = "1" Or FStatus = "2"
        bnPrint.Enabled = FStatus = "0" And AllowPrint
        ' The position box takes a typed key only while browsing; see bnPosition_KeyPress.
        bnPosition.ReadOnly = FStatus <> "0"
        bnDelete.Enabled = FStatus = "0" And Not (MyID = Nothing) And AllowEdit
        ' This assignment replaces the one above. Print therefore ends up needing browse state, a
        ' current record, AllowEdit and AllowPrint.
        bnPrint.Enabled = FStatus = "0" And Not (MyID = Nothing) And AllowEdit And AllowPrint
        ' Apply and Approve follow the same rule as Edit and Delete.
        bnApplyfor.Enabled = FStatus = "0" And Not (MyID = Nothing) And AllowEdit
        bnApprov.Enabled = FStatus = "0" And Not (MyID = Nothing) And AllowEdit

    End Sub
    Private Sub A000_FormBase_Leave(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub A000_FormBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The status is set before SetButtons so the first button states are the browse ones.
        MyTableStatus = "0"

        ' The list pane starts hidden; bnList_Click keeps Panel1Collapsed and TabControl1.Visible
        ' in step.
        TabControl1.Visible = False
        SplitContainer1.Panel1Collapsed = True
        SetButtons()
        SetGridList()
        SetGridDetail()
        SetGrid3()
        SetListGridItem()
        ' The handler is the Overridable DGDetails_EditingControlShowing, so a derived form's
        ' override receives the event without attaching its own handler.
        AddHandler DGDetails.EditingControlShowing, AddressOf DGDetails_EditingControlShowing
        Panel2.Visible = False
        DGDetails.RowCount = 1

    End Sub
    Public Property IsShowFindId() As String  '判定是否顯示查單頭控制項
        Get
            Return fIsShowFindId
        End Get
        Set(ByVal value As String)
            fIsShowFindId = value
        End Set
    End Property

    ''' <summary>
    ''' Query text for the list grid. S001_Load載入清單 runs it again after a new record is saved or
    ''' deleted.
    ''' </summary>
    Public Property ListSqlSTR() As String
        Get
            Return FListSqlSTR
        End Get
        Set(ByVal Value As String)
            FListSqlSTR = Value
        End Set
    End Property
    ''' <summary>
    ''' "0" browse, "1" add, "2" edit. The setter does not refresh the buttons, so callers call
    ''' SetButtons themselves.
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
    ''' Assigning also rebinds BindingNavigator1, so the navigator follows the new source.
    ''' </summary>
    Public Property MyBS() As BindingSource
        Get
            Return FBindingSource
        End Get
        Set(ByVal Value As BindingSource)
            FBindingSource = Value
            BindingNavigator1.BindingSource = Value
        End Set
    End Property
    ''' <summary>
    ''' Table shown in dgListGrid; S001_Load載入清單 replaces it.
    ''' </summary>
    Public Property dtBrowse() As DataTable
        Get
            Return FdtBrowse
        End Get
        Set(ByVal Value As DataTable)
            FdtBrowse = Value

        End Set
    End Property
    Public Property Ds() As DataSet
        Get
            Return FDs
        End Get
        Set(ByVal Value As DataSet)
            FDs = Value
        End Set
    End Property
    Public Property dtAddNewBrowse() As DataTable
        Get
            Return FdtAddNewBrowse
        End Get
        Set(ByVal Value As DataTable)
            FdtAddNewBrowse = Value

        End Set
    End Property

    ''' <summary>
    ''' The "Edit" table, holding the one header row on screen. DeleteData deletes its row 0 and
    ''' ToSave2 writes it with MainDa or MainOledbDa.
    ''' </summary>
    Public Property DtEdit() As DataTable
        Get
            Return FDtEdit
        End Get
        Set(ByVal Value As DataTable)
            FDtEdit = Value
        End Set
    End Property

    Public Property VisibButton() As Boolean
        Get
            Return FVisibButton
        End Get
        Set(ByVal Value As Boolean)
            FVisibButton = Value

        End Set
    End Property

    ''' <summary>
    ''' Key of the record on screen. It is set by OpenMdb and by ToSave2 for a new record, stamped
    ''' on every line, and used as the pivot for Previous and Next.
    ''' </summary>
    Public Property MyID() As String
        Get
            Return FID
        End Get
        Set(ByVal Value As String)
            FID = Value
        End Set
    End Property
    ''' <summary>
    ''' Key shown before Add or Edit started; Cancel reopens it.
    ''' </summary>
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
    ''' <summary>
    ''' Set by edits to the lines grid and the listed text boxes while not browsing. Read by
    ''' BeforeCancelEdit to decide whether to ask before discarding.
    ''' </summary>
    Public Property IsChangeFlag() As Boolean
        Get
            Return IsChangeFlg
        End Get
        Set(ByVal Value As Boolean)
            IsChangeFlg = Value
        End Set
    End Property

    Public Property beEdit() As Boolean
        Get
            Return beEditFlag
        End Get
        Set(ByVal Value As Boolean)
            beEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' In ToSave2 this decides whether a new key is drawn and the list reloaded.
    ''' </summary>
    Public Property beAddNew() As Boolean
        Get
            Return beAddNewFlag
        End Get
        Set(ByVal Value As Boolean)
            beAddNewFlag = Value
        End Set
    End Property

    Public Property DetialTableName() As String
        Get
            Return FDetialTableName
        End Get
        Set(ByVal Value As String)
            FDetialTableName = Value
        End Set
    End Property


    ''' <summary>
    ''' Column of the lines table that holds the header key. Every line gets MyID there on save.
    ''' </summary>
    Public Property DetialIDFieldName() As String
        Get
            Return FDetialIDFieldName
        End Get
        Set(ByVal Value As String)
            FDetialIDFieldName = Value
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
    ''' <summary>
    ''' Key column of the header table. Navigation takes MIN and MAX of it and OpenMdb filters on
    ''' it.
    ''' </summary>
    Public Property MyIDFieldName() As String
        Get
            Return FIDFieldName
        End Get
        Set(ByVal Value As String)
            FIDFieldName = Value
        End Set
    End Property
    Public Property MyConnection() As SqlConnection
        Get
            Return FConnection
        End Get
        Set(ByVal Value As SqlConnection)
            FConnection = Value
        End Set
    End Property


    ''' <summary>
    ''' Each Allow* setter refreshes the buttons at once, so permission changes show without a state
    ''' change.
    ''' </summary>
    Public Property AllowPrint() As Boolean
        Get
            Return FAllowPrint
        End Get
        Set(ByVal Value As Boolean)
            FAllowPrint = Value
            SetButtons()
        End Set
    End Property
    Public Property StartFlage() As Boolean
        Get
            Return FStartFlage
        End Get
        Set(ByVal Value As Boolean)
            FStartFlage = Value
        End Set
    End Property
    Public Property AllowAddNew() As Boolean
        Get
            Return FAllowAddNew
        End Get
        Set(ByVal Value As Boolean)
            FAllowAddNew = Value
            SetButtons()
        End Set
    End Property
    Public Property AllowEdit() As Boolean
        Get
            Return FAllowEdit
        End Get
        Set(ByVal Value As Boolean)
            FAllowEdit = Value
            SetButtons()
        End Set
    End Property

    ''' <summary>
    ''' Returning False stops ToAddNew before anything changes.
    ''' </summary>
    Public Overridable Function BeforeAddNew() As Boolean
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

    Public Overridable Sub Serach()

    End Sub

    Public Overridable Sub Find()

    End Sub

    Public Overridable Sub SaveMain()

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
    ''' Called after a delete and whenever a list-filter control changes; the default does nothing.
    ''' </summary>
    Public Overridable Function 重新整理() As Boolean

        Return True

    End Function

    Public Overridable Function BeforeDelete() As Boolean

        Return True


    End Function
    ''' <summary>
    ''' Supplies the new key on the SQL Server save path only; the OLE DB path uses 取得新編號.
    ''' </summary>
    Public Overridable Function GetNewId() As String
        Return ""
    End Function

    Public Overridable Sub AfterEdit()


    End Sub
    ''' <summary>
    ''' Resets both mode flags; an override should call the base to keep them cleared.
    ''' </summary>
    Public Overridable Sub AfterUpdate()
        beEdit = False
        beAddNew = False
    End Sub
    ''' <summary>
    ''' An override that skips the base no longer switches to the first tab before the save.
    ''' </summary>
    Public Overridable Function BeforeEndEdit() As Boolean
        TabControl1.SelectedIndex = 0
        Return True
    End Function
    Public Overridable Sub AfterEndEdit()

    End Sub
    ''' <summary>
    ''' Asks only when IsChangeFlag is set; answering No keeps the record in edit mode. With no
    ''' changes, Cancel proceeds without asking.
    ''' </summary>
    Public Overridable Function BeforeCancelEdit() As Boolean
        If IsChangeFlag Then
            Dim msg, style, response
            msg = "資料已經變更，是否確定放棄 ?"
            style = vbYesNo    ' 定義按鈕。
            response = MsgBox(msg, style)
            If response = vbNo Then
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
    ''' <summary>
    ''' Gate for every navigation path, including the list double-click; False leaves the current
    ''' record shown.
    ''' </summary>
    Public Overridable Function BeforeScroll() As Boolean
        Return True
    End Function
    Public Overridable Sub AfterScroll()

    End Sub

    Public Overridable Sub FillData(ByVal Id As String)


    End Sub

    Public Overridable Sub LinkText()

    End Sub

    Public Overridable Function UpdateData() As Boolean
        Return True
    End Function
    Public Overridable Sub Set_Controls(ByVal InEditFlag As Boolean) '設定控制項
    End Sub
    Public Overridable Sub SetDefaultValue() '設定新增時，控制項的初始值

    End Sub
    Public Overridable Sub DoPrint()
    End Sub

    ''' <summary>
    ''' Deletes the shown record, its lines first and then its header, in one transaction. The
    ''' adapters must already exist, so CreateMainAdapter and CreateDetailsAdapter must have run.
    ''' </summary>
    Public Overridable Function DeleteData() As Boolean

        ' Validate pushes pending control edits into the bound rows before they are marked
        ' deleted.
        Me.Validate()
        Dim DetilCB, MainCB
        If SqlVerFlag Then
            ' The builders derive the commands from each adapter's whole-table SELECT; True makes
            ' parameter names follow column names.
            MainCB = New SqlCommandBuilder(MainDa)
            DetilCB = New SqlCommandBuilder(DetilAd)
            MainDa.UpdateCommand = MainCB.GetUpdateCommand(True)
            MainDa.InsertCommand = MainCB.GetInsertCommand(True)
            MainDa.DeleteCommand = MainCB.GetDeleteCommand(True)

            DetilAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
            DetilAd.InsertCommand = DetilCB.GetInsertCommand(True)
            DetilAd.DeleteCommand = DetilCB.GetDeleteCommand(True)


            Dim TelverelTran As SqlTransaction
            ' BeginTransaction needs TelverelConn to be open. Each command is then enlisted so
            ' lines and header commit or roll back together.
            TelverelTran = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)

            MainDa.UpdateCommand.Transaction = TelverelTran
            MainDa.InsertCommand.Transaction = TelverelTran
            MainDa.DeleteCommand.Transaction = TelverelTran

            DetilAd.UpdateCommand.Transaction = TelverelTran
            DetilAd.InsertCommand.Transaction = TelverelTran
            DetilAd.DeleteCommand.Transaction = TelverelTran
            Try

                Dim I As Integer
                Dim dtDetails As DataTable
                For I = 0 To Ds.Tables("Details").Rows.Count - 1
                    dtDetails = Ds.Tables("Details")
                    dtDetails.Rows(I).EndEdit()
                    dtDetails.Rows(I).Delete()
                    dtDetails = Nothing
                Next

                DetilAd.Update(Ds, "Details")
                ' After a successful write the deleted lines leave the table, so the grid empties.
                Ds.Tables("Details").AcceptChanges()

                '*****************刪除 Main *******************
                DtEdit.Rows(0).Delete()
                ' Row 0 is the single header row loaded by OpenMdb. An empty "Edit" table throws
                ' here, which rolls back the deleted lines as well.
                MainDa.Update(DtEdit)

                TelverelTran.Commit()
                ' Runs the same after-hook as Cancel, so derived forms use one place to return to
                ' browse mode.
                AfterCancelEdit()
                ' Only a record still in add mode changes the list, so only then is it reloaded
                ' and the first tab shown.
                If beAddNew Then
                    S001_Load載入清單(ListSqlSTR)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                MyTableStatus = "0"
                ControlsStatus(False)


            Catch ex As Exception
                ' Rollback undoes the line deletions too. The message is shown and the mode flags
                ' keep their values.
                TelverelTran.Rollback()
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                ' Runs on both outcomes.
                Ds.EnforceConstraints = True

            End Try
        Else
            ' Same sequence on OLE DB: the builders, then a local transaction on OledbConn that
            ' every command must be enlisted in.
            MainCB = New OleDbCommandBuilder(MainOledbDa)
            DetilCB = New OleDbCommandBuilder(DetilOledbAd)

            MainOledbDa.UpdateCommand = MainCB.GetUpdateCommand(True)
            MainOledbDa.InsertCommand = MainCB.GetInsertCommand(True)
            MainOledbDa.DeleteCommand = MainCB.GetDeleteCommand(True)

            DetilOledbAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
            DetilOledbAd.InsertCommand = DetilCB.GetInsertCommand(True)
            DetilOledbAd.DeleteCommand = DetilCB.GetDeleteCommand(True)


            Dim OledbTran As OleDbTransaction
            ' Start a local transaction.
            OledbTran = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Assign transaction object for a pending local transaction
            MainOledbDa.UpdateCommand.Transaction = OledbTran
            MainOledbDa.InsertCommand.Transaction = OledbTran
            MainOledbDa.DeleteCommand.Transaction = OledbTran

            ' Assign transaction object for a pending local transaction
            DetilOledbAd.UpdateCommand.Transaction = OledbTran
            DetilOledbAd.InsertCommand.Transaction = OledbTran
            DetilOledbAd.DeleteCommand.Transaction = OledbTran
            Try

                Dim I As Integer
                Dim dtDetails As DataTable
                For I = 0 To Ds.Tables("Details").Rows.Count - 1
                    dtDetails = Ds.Tables("Details")
                    dtDetails.Rows(I).EndEdit()
                    dtDetails.Rows(I).Delete()
                    dtDetails = Nothing
                Next

                DetilOledbAd.Update(Ds, "Details")
                Ds.Tables("Details").AcceptChanges()

                '*****************刪除 Main *******************
                DtEdit.Rows(0).Delete()
                MainOledbDa.Update(DtEdit)

                OledbTran.Commit()
                AfterCancelEdit()
                If beAddNew Then
                    S001_Load載入清單(ListSqlSTR)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                MyTableStatus = "0"
                ControlsStatus(False)


            Catch ex As Exception
                OledbTran.Rollback()
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                Ds.EnforceConstraints = True

            End Try

        End If
        Return True
    End Function

    Public Overridable Sub 申請()

    End Sub
    Public Overridable Sub SetGridDetail()

    End Sub

    ''' <summary>
    ''' AfterAddNew runs only when ToAddNew really entered add mode; a BeforeAddNew veto leaves
    ''' beAddNew False.
    ''' </summary>
    Private Sub bnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAddNew.Click

        ToAddNew()
        If beAddNew Then AfterAddNew()
    End Sub
    Private Sub bnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnEdit.Click
        ' The veto lives here, not in ToEdit, so code calling ToEdit directly skips BeforeEdit.
        If BeforeEdit() Then
            ToEdit()
        End If

    End Sub

    ''' <summary>
    ''' The save runs only if BeforeEndEdit allows it.
    ''' </summary>
    Private Sub bnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If BeforeEndEdit() Then
            ToSave2()

        End If
    End Sub

    ''' <summary>
    ''' Writes the record in order: optional new key, renumbered lines, SaveMain hook, header, then
    ''' commit. For a new record it reopens the saved key; on any error everything rolls back and
    ''' the form stays in edit mode.
    ''' </summary>
    Public Overridable Sub ToSave2()
        ' Validate first, so values still in an editing control reach the bound rows before they
        ' are written.
        Me.Validate()
        Dim DetilCB, MainCB
        If SqlVerFlag Then
            MainCB = New SqlCommandBuilder(MainDa)
            DetilCB = New SqlCommandBuilder(DetilAd)
            MainDa.UpdateCommand = MainCB.GetUpdateCommand(True)
            MainDa.InsertCommand = MainCB.GetInsertCommand(True)
            MainDa.DeleteCommand = MainCB.GetDeleteCommand(True)


            DetilCB = New SqlCommandBuilder(DetilAd)


            DetilAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
            DetilAd.InsertCommand = DetilCB.GetInsertCommand(True)
            DetilAd.DeleteCommand = DetilCB.GetDeleteCommand(True)
            Dim TelverelTran As SqlTransaction
            ' One transaction for lines and header: a failure in the header update also undoes the
            ' line writes.
            TelverelTran = TelverelConn.BeginTransaction(IsolationLevel.ReadCommitted)

            MainDa.UpdateCommand.Transaction = TelverelTran
            MainDa.InsertCommand.Transaction = TelverelTran
            MainDa.DeleteCommand.Transaction = TelverelTran



            DetilAd.UpdateCommand.Transaction = TelverelTran
            DetilAd.InsertCommand.Transaction = TelverelTran
            DetilAd.DeleteCommand.Transaction = TelverelTran

            Try

                ' The key is drawn inside the transaction, before the lines loop, because each
                ' line needs it. txtID shows it at once.
                If beAddNew Then
                    txtID.Text = GetNewId()
                    MyID = txtID.Text
                End If
                Dim I As Integer
                Dim dtDetails As DataTable
                ' Lines are renumbered in table order and stamped with the header key. Three lines
                ' get 項次 1, 2 and 3 whatever numbers they had before.
                For I = 0 To Ds.Tables("Details").Rows.Count - 1
                    dtDetails = Ds.Tables("Details")
                    dtDetails.Rows(I).BeginEdit()
                    dtDetails.Rows(I)("項次") = I + 1
                    dtDetails.Rows(I)(DetialIDFieldName) = MyID
                    dtDetails.Rows(I).EndEdit()
                    dtDetails = Nothing
                Next
                ' The lines are accepted only after the commit, so a save rolled back writes them again.
                DetilAd.AcceptChangesDuringUpdate = False
                DetilAd.Update(Ds, "Details")

                ' SaveMain runs after the lines and before the header is written, so an override
                ' can still change header fields that go into this transaction.
                SaveMain()
                MainDa.Update(DtEdit)
                TelverelTran.Commit()
                Ds.Tables("Details").AcceptChanges()
                AfterCancelEdit()
                ' MyID is copied before the list reloads, and the copy goes to OpenMdb, which
                ' rereads the new record from the database.
                If beAddNew Then
                    Dim TmpID As String
                    TmpID = MyID
                    S001_Load載入清單(ListSqlSTR)
                    OpenMdb(TmpID)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                ' Browse state is restored only on success.
                MyTableStatus = "0"
                ControlsStatus(False)

            Catch ex As Exception
                ' On failure the status stays "1" or "2" and the controls stay editable, so the
                ' user can correct the data and save again.
                TelverelTran.Rollback()
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                Ds.EnforceConstraints = True

            End Try

        Else
            ' OLE DB path with the same order; the new key comes from 取得新編號 with FristNoTxt.
            MainCB = New OleDbCommandBuilder(MainOledbDa)
            DetilCB = New OleDbCommandBuilder(DetilOledbAd)
            Dim OledbTran As OleDbTransaction
            MainOledbDa.UpdateCommand = MainCB.GetUpdateCommand(True)
            MainOledbDa.InsertCommand = MainCB.GetInsertCommand(True)
            MainOledbDa.DeleteCommand = MainCB.GetDeleteCommand(True)
            DetilCB = New OleDbCommandBuilder(DetilOledbAd)


            DetilOledbAd.UpdateCommand = DetilCB.GetUpdateCommand(True)
            DetilOledbAd.InsertCommand = DetilCB.GetInsertCommand(True)
            DetilOledbAd.DeleteCommand = DetilCB.GetDeleteCommand(True)

            ' Start a local transaction.
            OledbTran = OledbConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Assign transaction object for a pending local transaction
            MainOledbDa.UpdateCommand.Transaction = OledbTran
            MainOledbDa.InsertCommand.Transaction = OledbTran
            MainOledbDa.DeleteCommand.Transaction = OledbTran

            ' Assign transaction object for a pending local transaction
            DetilOledbAd.UpdateCommand.Transaction = OledbTran
            DetilOledbAd.InsertCommand.Transaction = OledbTran
            DetilOledbAd.DeleteCommand.Transaction = OledbTran

            Try

                If beAddNew Then
                    txtID.Text = 取得新編號(MyTableName, MyIDFieldName, FristNoTxt)
                    MyID = txtID.Text
                End If
                Dim I As Integer
                Dim dtDetails As DataTable

                For I = 0 To Ds.Tables("Details").Rows.Count - 1
                    dtDetails = Ds.Tables("Details")
                    dtDetails.Rows(I).BeginEdit()
                    dtDetails.Rows(I)("項次") = I + 1
                    dtDetails.Rows(I)(DetialIDFieldName) = MyID
                    dtDetails.Rows(I).EndEdit()
                    dtDetails = Nothing
                Next
                DetilOledbAd.AcceptChangesDuringUpdate = False
                DetilOledbAd.Update(Ds, "Details")

                SaveMain()
                MainOledbDa.Update(DtEdit)
                OledbTran.Commit()
                ' Lines are accepted only once the commit has succeeded, as on the SQL Server
                ' path.
                Ds.Tables("Details").AcceptChanges()
                AfterCancelEdit()
                If beAddNew Then
                    Dim TmpID As String
                    TmpID = MyID
                    S001_Load載入清單(ListSqlSTR)
                    OpenMdb(TmpID)
                    TabControl1.SelectedIndex = 0
                End If
                beAddNew = False
                beEdit = False
                MyTableStatus = "0"
                ControlsStatus(False)
            Catch ex As Exception
                OledbTran.Rollback()
                MessageBox.Show(ex.Message, "更新錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                Ds.EnforceConstraints = True

            End Try
        End If
        ' Runs on success and failure alike, so the buttons match whatever status the save left.
        SetButtons()
    End Sub

    Public Overridable Sub SetTextBox()

    End Sub
    Public Overridable Sub SetGridList()

    End Sub
    Public Overridable Sub SetGrid3()

    End Sub
    Public Overridable Sub SetListGridItem()

    End Sub
    Public Overridable Sub 計算(Optional ByVal CountIndex As Integer = 0)

    End Sub
    Public Overridable Sub to填入明細()

    End Sub
    Public Overridable Sub 載入查詢條件()

    End Sub
    ''' <summary>
    ''' Attached in Load rather than by Handles; override it to configure editing controls in the
    ''' lines grid.
    ''' </summary>
    Public Overridable Sub DGDetails_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)

    End Sub

    ''' <summary>
    ''' Passed to 取得新編號 when the OLE DB path draws a new key.
    ''' </summary>
    Public Property FristNoTxt() As String
        Get
            Return fFristNoTxt
        End Get
        Set(ByVal value As String)
            fFristNoTxt = value
        End Set
    End Property
    ''' <summary>
    ''' SQL Server adapters, used only when SqlVerFlag is True.
    ''' </summary>
    Public Property MainDa() As SqlDataAdapter
        Get
            Return FMainDa
        End Get
        Set(ByVal value As SqlDataAdapter)
            FMainDa = value
        End Set
    End Property
    Public Property DetilAd() As SqlDataAdapter
        Get
            Return FDetilAd
        End Get
        Set(ByVal value As SqlDataAdapter)
            FDetilAd = value
        End Set
    End Property
    Public Property MainOledbDa() As OleDbDataAdapter
        Get
            Return FMainoledbDa
        End Get
        Set(ByVal value As OleDbDataAdapter)
            FMainoledbDa = value
        End Set
    End Property
    Public Property DetilOledbAd() As OleDbDataAdapter
        Get
            Return FDetilOledbAd
        End Get
        Set(ByVal value As OleDbDataAdapter)
            FDetilOledbAd = value
        End Set
    End Property

    ''' <summary>
    ''' The header adapter selects the whole table, so that the command builders of ToSave2 and
    ''' DeleteData can derive its commands. The "Edit" table (DtEdit) starts empty and is bound once.
    ''' </summary>
    Public Sub CreateMainAdapter()
        ' Ds is created here if absent, so this must run before CreateDetailsAdapter, which
        ' assumes Ds exists.
        If Ds Is Nothing Then Ds = New DataSet
        If SqlVerFlag Then
            MainDa = New SqlDataAdapter("SELECT " & MyTableName & ".* FROM " & MyTableName, TelverelConn)
        Else
            MainOledbDa = New OleDbDataAdapter("SELECT " & MyTableName & ".* FROM " & MyTableName, OledbConn)
        End If
        讀入資料表(MyTableName, MyIDFieldName, "", "Edit")
        DtEdit = Ds.Tables("Edit")
        ' LinkText runs after DtEdit is set, so an override can bind controls to the "Edit" table.
        LinkText()
    End Sub

    ''' <summary>
    ''' The same for the lines: the "Details" table, shown in DGDetails.
    ''' </summary>
    Public Sub CreateDetailsAdapter()
        ' Needs Ds from CreateMainAdapter; 讀入資料表 reads Ds.Tables directly.
        If SqlVerFlag Then
            DetilAd = New SqlDataAdapter("SELECT " & DetialTableName & ".* FROM " & DetialTableName, TelverelConn)
        Else
            DetilOledbAd = New OleDbDataAdapter("SELECT " & DetialTableName & ".* FROM " & DetialTableName, OledbConn)
        End If
        讀入資料表(DetialTableName, DetialIDFieldName, "", "Details")
        ' The grid binds to Ds and the "Details" member, so it follows every later refill of that
        ' table.
        DGDetails.DataSource = Ds
        DGDetails.DataMember = "Details"
    End Sub

    ''' <summary>
    ''' Replaces the rows of Ds.Tables(DsTableName) with the rows of TableName whose FieldName is ID.
    ''' </summary>
    Private Sub 讀入資料表(ByVal TableName As String, ByVal FieldName As String, ByVal ID As String, ByVal DsTableName As String)
        ' Table and field names are joined into the text; only the key value travels as a
        ' parameter.
        Dim SQL As String = "SELECT " & TableName & ".* FROM " & TableName & " WHERE " & FieldName & " = @ID"
        If Not Ds.Tables(DsTableName) Is Nothing Then
            ' Emptied first, so Fill adds only the requested record's rows instead of joining a
            ' previous record's.
            Ds.Tables(DsTableName).Rows.Clear()
            Ds.Tables(DsTableName).AcceptChanges()
        End If
        If SqlVerFlag Then
            Dim da As New SqlDataAdapter(SQL, TelverelConn)
            ' ID & "" turns Nothing into "", so the parameter always carries a string.
            da.SelectCommand.Parameters.AddWithValue("@ID", ID & "")
            da.Fill(Ds, DsTableName)
        Else
            ' OLE DB binds by position with ?, so @ID is rewritten and the parameter name has no
            ' effect.
            Dim da As New OleDbDataAdapter(Replace(SQL, "@ID", "?"), OledbConn)
            da.SelectCommand.Parameters.AddWithValue("@ID", ID & "")
            da.Fill(Ds, DsTableName)
        End If
    End Sub

    ''' <summary>
    ''' Shows record ID: its header in DtEdit and its lines in DGDetails. "" shows an empty record.
    ''' </summary>
    Public Sub OpenMdb(ByVal ID As String)
        ' Any error in either read is shown, and the previous MyID stays, because it is set only
        ' after both reads succeed.
        Try
            讀入資料表(MyTableName, MyIDFieldName, ID, "Edit")
            讀入資料表(DetialTableName, DetialIDFieldName, ID, "Details")
            MyID = ID
            bnPosition.Text = MyID
            AfterOpenMdb()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs even after a failed read, so the buttons always match MyID and the status.
        SetButtons()
    End Sub

    ''' <summary>
    ''' Lists the rows of ST in dgListGrid.
    ''' </summary>
    Public Sub S001_Load載入清單(ByVal ST As String)
        ' The old browse table is cleared before the query runs again.
        If Not dtBrowse Is Nothing Then dtBrowse.Clear()
        Try
            dtBrowse = GetDataTable(ST, Ds, "Browsers")
            ' Bound to the DefaultView, so the grid shows that view's sorting and filtering.
            dgListGrid.DataSource = dtBrowse.DefaultView
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True: editing; only Save and Cancel are shown and the lines take input. False: browsing.
    ''' With VisibButton set, Apply and Approve stay hidden in both.
    ''' </summary>
    Public Sub ControlsStatus(ByVal InEditFlag As Boolean)
        ' Edit mode hides every action except Save and Cancel, so no other action can start
        ' mid-edit.
        bnAddNew.Visible = Not InEditFlag
        bnEdit.Visible = Not InEditFlag
        bnDelete.Visible = Not InEditFlag
        bnPrint.Visible = Not InEditFlag
        bnExit.Visible = Not InEditFlag
        bnSave.Visible = InEditFlag
        bnCancel.Visible = InEditFlag
        bnApplyfor.Visible = Not InEditFlag And Not VisibButton
        bnApprov.Visible = Not InEditFlag And Not VisibButton
        DGDetails.ReadOnly = Not InEditFlag
        ' The hook runs last, after the shared buttons and grid are set.
        Set_Controls(InEditFlag)
    End Sub

    ''' <summary>
    ''' Starts a new record when BeforeAddNew allows it: an empty header row and no lines. The
    ''' record shown before is kept in OldID for Cancel.
    ''' </summary>
    Public Sub ToAddNew()
        ' A veto returns before OldID or the status changes, so nothing needs undoing.
        If Not BeforeAddNew() Then Exit Sub
        OldID = MyID
        ' Opening "" empties both tables. The new header row is then added so bound controls have
        ' a row to write into.
        OpenMdb("")
        DtEdit.Rows.Add(DtEdit.NewRow)
        beAddNew = True
        ' The status is already "1" while AddNew and SetDefaultValue run, so their text writes
        ' raise TextChanged and set IsChangeFlag.
        MyTableStatus = "1"
        ControlsStatus(True)
        AddNew()
        SetDefaultValue()
        ' Cleared after the defaults are written, so Cancel asks only about what the user typed.
        IsChangeFlag = False
        SetButtons()
    End Sub

    ''' <summary>
    ''' Keeps the loaded rows and only switches modes; the key shown now is kept in OldID for
    ''' Cancel.
    ''' </summary>
    Public Sub ToEdit()
        OldID = MyID
        beEdit = True
        MyTableStatus = "2"
        ControlsStatus(True)
        AfterEdit()
        ' Cleared after AfterEdit for the same reason as in ToAddNew: hook writes don't count as
        ' user changes.
        IsChangeFlag = False
        SetButtons()
    End Sub

    ''' <summary>
    ''' Cancel: once BeforeCancelEdit allows it, the record shown before the edit is read again,
    ''' so nothing entered since is kept.
    ''' </summary>
    Private Sub bnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        If BeforeCancelEdit() Then
            DGDetails.CancelEdit()  ' Mono keeps the grid's cell edit open while the record is read again: it is ended here, unkept.
            beAddNew = False
            beEdit = False
            IsChangeFlag = False
            ' The status goes back to "0" before the reload, so the value-changed handlers ignore
            ' the refilled rows.
            MyTableStatus = "0"
            ControlsStatus(False)
            ' Rereading OldID from the database throws away unsaved rows. After a cancelled add
            ' this reopens the record shown before the add.
            OpenMdb(OldID)
            AfterCancelEdit()
            AfterCancel()
        End If
    End Sub

    Private Sub bnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        If BeforeDelete() Then
            If MsgBox("確定刪除這筆資料嗎", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' After a delete the form refreshes and jumps to the highest key. If no record is
                ' left, MAX yields none and nothing opens.
                If DeleteData() Then
                    重新整理()
                    最後一筆()
                End If
            End If
        End If
    End Sub

    Private Sub bnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPrint.Click
        If BeforePrint() Then
            DoPrint()
        End If
    End Sub

    Private Sub bnApplyfor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnApplyfor.Click
        申請()
    End Sub

    Private Sub bnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnExit.Click
        ' Closing always asks, in any status.
        If MsgBox("離開嗎", MsgBoxStyle.YesNo, "詢問") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the list pane.
    ''' </summary>
    Private Sub bnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnList.Click
        ' Toggling Panel1Collapsed and mirroring it on TabControl1 keeps the list pane and its
        ' tabs shown or hidden together.
        SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed
        TabControl1.Visible = Not SplitContainer1.Panel1Collapsed
    End Sub

    ''' <summary>
    ''' The first value that SQL returns, "" when there is none; @ID takes ID.
    ''' </summary>
    Private Function 取得編號(ByVal SQL As String, Optional ByVal ID As String = "") As String
        ' A failed query shows its message and returns "", which 移至 treats as nothing to open.
        Try
            If SqlVerFlag Then
                Dim cmd As New SqlCommand(SQL, TelverelConn)
                ' The parameter is added only when the text uses @ID, so MIN and MAX queries
                ' without a WHERE clause need none.
                If InStr(SQL, "@ID") > 0 Then cmd.Parameters.AddWithValue("@ID", ID & "")
                Return NoNull(cmd.ExecuteScalar)
            Else
                Dim cmd As New OleDbCommand(Replace(SQL, "@ID", "?"), OledbConn)
                If InStr(SQL, "@ID") > 0 Then cmd.Parameters.AddWithValue("@ID", ID & "")
                Return NoNull(cmd.ExecuteScalar)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens record ID; "" (no such record) leaves the current one shown.
    ''' </summary>
    Private Sub 移至(ByVal ID As String)
        If ID <> "" Then
            OpenMdb(ID)
            AfterScroll()
        End If
    End Sub

    ''' <summary>
    ''' Highest key in the header table. Used by Move Last and after a delete.
    ''' </summary>
    Public Sub 最後一筆()
        移至(取得編號("SELECT MAX(" & MyIDFieldName & ") FROM " & MyTableName))
    End Sub

    Private Sub bnMoveFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveFirst.Click
        If BeforeScroll() Then 移至(取得編號("SELECT MIN(" & MyIDFieldName & ") FROM " & MyTableName))
    End Sub

    Private Sub bnMovePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMovePrevious.Click
        ' Previous is the largest key below MyID, compared in the column's own order. With keys
        ' A001, A002 and A010, from A010 it opens A002.
        If BeforeScroll() Then 移至(取得編號("SELECT MAX(" & MyIDFieldName & ") FROM " & MyTableName & " WHERE " & MyIDFieldName & " < @ID", MyID))
    End Sub

    Private Sub bnMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveNext.Click
        ' Next is the smallest key above MyID. From A002 it opens A010; at the last key there is
        ' none, so the record stays.
        If BeforeScroll() Then 移至(取得編號("SELECT MIN(" & MyIDFieldName & ") FROM " & MyTableName & " WHERE " & MyIDFieldName & " > @ID", MyID))
    End Sub

    Private Sub bnMoveLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveLast.Click
        If BeforeScroll() Then 最後一筆()
    End Sub

    ''' <summary>
    ''' Enter in the position box opens the record whose number was typed there.
    ''' </summary>
    Private Sub bnPosition_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles bnPosition.KeyPress
        ' Enter (character 13) runs a lookup: MAX over an equality match returns the typed key if
        ' it exists and nothing otherwise.
        If e.KeyChar = ChrW(13) Then
            移至(取得編號("SELECT MAX(" & MyIDFieldName & ") FROM " & MyTableName & " WHERE " & MyIDFieldName & " = @ID", bnPosition.Text.Trim))
            ' Resets the box to the key actually shown, so an unknown key typed there disappears.
            bnPosition.Text = MyID
        End If
    End Sub

    Private Sub dgListGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgListGrid.DoubleClick
        ' Opening from the list is allowed only while browsing, so an add or edit can't be left
        ' this way.
        If MyTableStatus = "0" And Not dgListGrid.CurrentRow Is Nothing Then
            If BeforeScroll() Then 移至(dgListGrid.CurrentRow.Cells(MyIDFieldName).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Each filter control reruns the 重新整理 hook.
    ''' </summary>
    Private Sub 清單條件_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, ComboBox1.SelectedIndexChanged, ComboBox5.SelectedIndexChanged, DateTimePicker1.ValueChanged
        重新整理()
    End Sub

    ''' <summary>
    ''' The criteria are loaded before the refresh that uses them.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        載入查詢條件()
        重新整理()
    End Sub

    Private Sub dgDeliveryList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDeliveryList.DoubleClick
        ' Filling lines from this list only works in add or edit mode, where the lines are
        ' editable.
        If MyTableStatus <> "0" And Not dgDeliveryList.CurrentRow Is Nothing Then
            to填入明細()
        End If
    End Sub

    ''' <summary>
    ''' True while 計算 runs, so values it writes into the grid do not start it again.
    ''' </summary>
    Private 計算中 As Boolean

    ''' <summary>
    ''' A value entered in a line while editing marks the record changed and computes the line;
    ''' what 計算 itself writes does not compute again.
    ''' </summary>
    Private Sub DGDetails_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGDetails.CellValueChanged
        ' Browse status skips this, so refills from OpenMdb never mark the record changed; header
        ' cells (row index below 0) are skipped too.
        If MyTableStatus = "0" Or e.RowIndex < 0 Or 計算中 Then Exit Sub
        IsChangeFlag = True
        ' A read-only column marks the record changed but does not recompute the line.
        If DGDetails.Columns(e.ColumnIndex).ReadOnly Then Exit Sub
        計算中 = True
        Try
            計算(e.RowIndex)
        Finally
            計算中 = False
        End Try
    End Sub

    ''' <summary>
    ''' Only these six boxes count as edits, and only outside browse status.
    ''' </summary>
    Private Sub txtBOX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBOX1.TextChanged, txtBOX2.TextChanged, txtBOX3.TextChanged, txtBOX4.TextChanged, txtBOX6.TextChanged, txtBOX7.TextChanged
        If MyTableStatus <> "0" Then IsChangeFlag = True
    End Sub

End Class
