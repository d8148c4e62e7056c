' Edits one bonus document: header boxes txtID, txtPayMonth and txtExplain over a DGDetails grid
' with one line per employee, where the grid's last line is kept blank for typing. Every editing
' handler does nothing unless beEdit or beAddnew is set. When a line's 員工姓名 or 業績 changes, 填入獎金規則
' looks up the employee's rule row for that sales figure and fills in the line's method, rate and
' amounts. 計算合計 then recomputes the three total labels. Deleted lines leave their keys in the
' Delete arrays, and ToPrint hands the document's joined rows to a Crystal report shown in a modal
' viewer.
Option Explicit On
Imports System.Math
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class F011A_獎金管理
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to this grid. The code reads its cells by
    ''' column name, so renaming a grid column silently breaks those lookups.
    ''' </summary>
    Private WithEvents DGDetails As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Removes the current grid line after a Yes answer. Its Tsn, LabNo and ProductNo go into three
    ''' parallel arrays that always share the index addDeleteRec.
    ''' </summary>
    Private Sub ApproachMenu1(ByVal sender As Object, ByVal e As System.EventArgs)
        If (beEdit = False And beAddnew = False) Then
            Exit Sub
        End If
        ' The last row is the blank typing line, so it cannot be deleted. With three rows, indices
        ' 0 and 1 may be removed and index 2 is refused.
        If DGDetails.CurrentCell.RowIndex >= DGDetails.Rows.Count - 1 Then
            MsgBox("選取的資料列無效")
            Exit Sub
        End If
        If MsgBox("確定刪除這一行嗎", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' The counter is raised first and then serves as both the new upper bound and the
                ' slot written. ReDim Preserve keeps earlier entries, so each deletion lands in
                ' the newest slot of all three arrays.
                addDeleteRec += 1
                ReDim Preserve DeleteRecDATA(addDeleteRec)
                ReDim Preserve DeleteLabNo(addDeleteRec)
                ReDim Preserve DeleteProductNo(addDeleteRec)
                ' The keys are read before RemoveAt, because after the removal the current index
                ' points at a different row.
                DeleteRecDATA(addDeleteRec) = DGDetails.Rows(DGDetails.CurrentCell.RowIndex).Cells("Tsn").Value
                DeleteLabNo(addDeleteRec) = DGDetails.Rows(DGDetails.CurrentCell.RowIndex).Cells("LabNo").Value
                DeleteProductNo(addDeleteRec) = DGDetails.Rows(DGDetails.CurrentCell.RowIndex).Cells("ProductNo").Value
                DGDetails.Rows.RemoveAt(DGDetails.CurrentCell.RowIndex)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
        End If
    End Sub

    ''' <summary>
    ''' Collects numbered problems in Msg1 and returns True at once when none was found. Otherwise
    ''' the outcome comes from calling a TListProductID instance with the prefixed messages.
    ''' </summary>
    Function CheckSavedataOK() As Boolean
        Dim iDetailErr As Integer = 0
        Dim ErrStr As String = ""
        Dim Msg1, Msg2 As String
        Dim iError As Integer
        Dim PC As TListProductID
        Try
            Msg1 = ""
            Msg2 = ""
            iError = 0
            iDetailErr = 0
            ErrStr = ""
            If txtPayMonth.Text.Trim = "" Then
                iError += 1
                Msg1 &= vbCrLf & iError & ".結帳月份必須輸入。"
                iDetailErr = 1
            End If

            Dim TempYear As String = ""
            Dim InYear, InMonth As Integer
            TempYear = txtPayMonth.Text.Trim

            ' The month must be six characters: a year of 1997 or later, then 01 to 12. "19971"
            ' fails on length and "199713" fails on month. Empty text gives Val of empty, so an
            ' empty box adds this message as well as the required one.
            InYear = Val(Strings.Left(TempYear, 4))
            InMonth = Val(Strings.Right(TempYear, 2))

            If Len(TempYear) <> 6 Or InYear < 1997 Or InYear > 9999 Or InMonth < 1 Or InMonth > 12 Then
                iError += 1
                Msg1 &= vbCrLf & iError & "結帳月份錯誤請輸入格式yyyyMM"
                iDetailErr = 1
            End If
            ' Count minus one leaves out the blank line typed into last, so a grid holding only that
            ' line counts as having no details.
            If DGDetails.Rows.Count - 1 <= 0 Then
                iError += 1
                Msg1 &= vbCrLf & iError & "明細資料未輸入"
                iDetailErr = 1
            End If
            Dim SumTotal As Decimal = 0
            ' iDetailErr is only ever set together with a message, so past this point Msg1 holds
            ' at least one problem.
            If iDetailErr = 0 Then
                Return True
            End If
            PC = New TListProductID
            If Msg1 <> "" Then
                Msg1 = "專家視窗發現以下重要問題。" & vbCrLf & Msg1
            End If
            If Msg2 <> "" Then
                Msg2 = "請留意以下提示資訊! " & vbCrLf & Msg2
            End If
            ' The TListProductID instance is called as a default member with both messages, and
            ' its Boolean result becomes the check's outcome.
            Return PC(Msg1, Msg2)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub bnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPrint.Click
        ToPrint()
    End Sub
    ''' <summary>
    ''' Prints the document whose id is MyId, joining 獎金管理主表 to 獎金管理明細 on 單據編號. The main and detail
    ''' 備註 and 單據編號 columns are both selected.
    ''' </summary>
    Public Sub ToPrint()
        Dim PrintData As New DataSet
        Dim strSqlString As String

        ' Doubling any single quote in MyId keeps the id inside the SQL string literal.
        strSqlString = "SELECT 項次,員工姓名,業績, 計價方式,比率,提撥金額,業績獎金,獎金管理明細.備註,獎金管理明細.單據編號,獎金管理主表.單據編號, 月份,建檔日期, " & _
                " 團體獎金, 獎金管理主表.備註 FROM 獎金管理主表 獎金管理主表 INNER JOIN 獎金管理明細 獎金管理明細 ON 獎金管理主表.單據編號=獎金管理明細.單據編號" & _
                " WHERE 獎金管理主表.單據編號 ='" & Replace(MyId, "'", "''") & "'"

        Dim Dt As DataTable
        ' The query, the DataSet and the table name ListEdit go to GetDataTable, and the table it
        ' returns is the report's data.
        Dt = GetDataTable(strSqlString, PrintData, "ListEdit")

        Dim rptDoc As New P011_CrystalReport1
        Dim txtobj As TextObject
        ' The report must contain a text object named CompanyText; its text is set to CompanyName1
        ' before the data is bound.
        txtobj = rptDoc.ReportDefinition.ReportObjects("CompanyText")
        txtobj.Text = CompanyName1

        rptDoc.SetDataSource(Dt)
        Frm_DeliveryReport2.CrystalReportViewer1.ReportSource = rptDoc
        Me.Cursor = Cursors.Default
        ' ShowDialog blocks until the viewer is closed, so ToPrint returns only after the report
        ' has been dismissed.
        Frm_DeliveryReport2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sums 業績, 提撥金額 and 業績獎金 over every grid row, the blank last one included. NoNull and Val turn
    ''' empty cells into 0, so 業績 of 1000, 500 and blank gives LabSumTotal 1500.
    ''' </summary>
    Public Sub 計算合計()
        Dim SumTemp As Decimal = 0
        Dim SumTemp1 As Decimal = 0
        Dim SumTemp2 As Decimal = 0
        If DGDetails.Rows.Count < 0 Then Exit Sub

        For i As Integer = 0 To DGDetails.Rows.Count - 1
            SumTemp = SumTemp + Val(NoNull(DGDetails.Rows(i).Cells("業績").Value))
            SumTemp1 = SumTemp1 + Val(NoNull(DGDetails.Rows(i).Cells("提撥金額").Value))
            SumTemp2 = SumTemp2 + Val(NoNull(DGDetails.Rows(i).Cells("業績獎金").Value))
        Next i
        ' Option Strict is off, so the Decimal sums convert implicitly to label text.
        LabSumTotal.Text = SumTemp
        LabReturnSum.Text = SumTemp1
        LabStockNo.Text = SumTemp2

    End Sub

    ''' <summary>
    ''' Shared, so it uses no form state. It builds a standalone table named 銷貨明細表 whose Ts column
    ''' must be non-null and unique, and adding a second row with the same Ts throws a constraint
    ''' exception.
    ''' </summary>
    Private Shared Function GetWorkTable() As DataTable

        Dim RootTable As New DataTable("銷貨明細表")
        Dim newColumn As DataColumn
        '建立欄位集合 

        Dim DCS As DataColumnCollection = RootTable.Columns
        '將需要的欄位加入表 
        newColumn = DCS.Add("Ts", Type.GetType("System.String"))
        newColumn.AllowDBNull = False
        newColumn.Unique = True
        DCS.Add("ItemNo", Type.GetType("System.String"))
        DCS.Add("LabNo", Type.GetType("System.String"))
        DCS.Add("OrderNumber", Type.GetType("System.String"))
        DCS.Add("MaterialCode1", Type.GetType("System.String"))
        DCS.Add("DeliveryNo", Type.GetType("System.String"))
        DCS.Add("DeliveryQuantity", Type.GetType("System.Double"))
        DCS.Add("applyWay", Type.GetType("System.String"))
        DCS.Add("CreateDate", Type.GetType("System.String"))
        DCS.Add("CustomerName", Type.GetType("System.String"))
        DCS.Add("ProductName", Type.GetType("System.String"))
        DCS.Add("ApplyQuantity", Type.GetType("System.Double"))
        DCS.Add("Unit", Type.GetType("System.String"))
        DCS.Add("UnitPrice", Type.GetType("System.Double"))
        DCS.Add("SubTotal", Type.GetType("System.Double"))


        ' Clearing DCS only drops the local reference; the columns stay in RootTable.
        DCS = Nothing
        Return RootTable

    End Function

    ''' <summary>
    ''' Enter moves focus to NexttBox, which the GotFocus handler sets for whichever box currently
    ''' has focus.
    ''' </summary>
    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExplain.KeyDown, txtPayMonth.KeyDown, txtID.KeyDown
        If e.KeyCode = Keys.Enter Then
            NexttBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Outside edit or add mode the typed character is overwritten before it reaches the box, so
    ''' the three header boxes cannot be typed into.
    ''' </summary>
    Private Sub txtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExplain.KeyPress, txtPayMonth.KeyPress, txtID.KeyPress
        If (beEdit = False And beAddnew = False) Then
            e.KeyChar = ""
        Else

        End If
    End Sub

    ''' <summary>
    ''' Undoes the pale yellow that GotFocus gives the focused box.
    ''' </summary>
    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExplain.LostFocus, txtPayMonth.LostFocus, txtID.LostFocus
        sender.backcolor = Color.White
    End Sub

    ''' <summary>
    ''' Numbers a new line with two digits from the grid's row count at that moment. When called
    ''' from 新增空白行 the count includes the new line, so a third row gets "03". Right keeps only two
    ''' digits, so row 123 would get "23".
    ''' </summary>
    Private Sub DGDetails_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DGDetails.DefaultValuesNeeded
        If (beEdit = False And beAddnew = False) Then
            Exit Sub
        End If
        Dim iRowCount As Integer = DGDetails.Rows.Count
        '設定每行的預設值: 包含非繫結欄位及繫結欄位. 
        With e.Row

            .Cells("項次").Value = Strings.Right("00" & iRowCount, 2)
        End With
    End Sub


    ''' <summary>Mono-only (the grid has no new-row placeholder): adds the blank line the next line is typed into, numbered by DefaultValuesNeeded.</summary>
    Sub 新增空白行()
        ' The new table row is added first. The call then passes the grid's last row, relying on
        ' the grid showing that table row there.
        Ds.Tables("Details").Rows.Add(Ds.Tables("Details").NewRow)
        DGDetails_DefaultValuesNeeded(DGDetails, New DataGridViewRowEventArgs(DGDetails.Rows(DGDetails.Rows.Count - 1)))
    End Sub

    ''' <summary>
    ''' Builds a message from the zero-based column index and a one-based row number, and shows it
    ''' as the row's error text.
    ''' </summary>
    Private Sub DGDetails_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGDetails.DataError
        Dim errorMSG As String = "明細的欄位所輸入的資料不合法或錯誤: " & vbCrLf & vbCrLf & _
            "第" & e.ColumnIndex.ToString() & "個欄位" & vbCrLf & _
            "第" & (e.RowIndex + 1).ToString() & "筆記錄" & vbCrLf & vbCrLf & _
            "系統錯誤訊息:" & vbCrLf & vbCrLf & e.Exception.ToString() & vbCrLf & vbCrLf & _
            "請按Esc鍵來取消明細的編輯或輸入一個正確且合法的資料"

        DGDetails.Rows(e.RowIndex).ErrorText = errorMSG
        ' Cancel keeps the cell in edit, so the user must enter a valid value or press Esc.
        e.Cancel = True
    End Sub


    Private Sub ComboBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.LostFocus

        ' The picker hides whenever it loses focus; DoEvents lets the grid repaint under it at
        ' once.
        sender.visible = False
        Application.DoEvents()
    End Sub


    Private Sub ComboBox4_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedValueChanged
        ' The chosen text goes into whatever grid cell is current, so the picker must only be
        ' shown while the target cell is current.
        DGDetails.Rows(DGDetails.CurrentRow.Index).Cells(DGDetails.CurrentCell.ColumnIndex).Value = sender.text
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' On entering the 員工姓名 column in edit or add mode, fills ComboBox5 with employees and lays it
    ''' over the cell as a picker.
    ''' </summary>
    Private Sub DGDetails_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellEnter
        If (beAddnew = False And beEdit = False) Then
            Exit Sub
        End If


        Dim ColName As String
        ColName = DGDetails.Columns(e.ColumnIndex).Name.Trim
        Select Case ColName
            Case "員工姓名"

                載入員工資料(ComboBox5, "")
                With ComboBox5
                    ' The display rectangle is relative to the grid, so adding the grid's Left and
                    ' Top places the combo correctly only when both share a parent.
                    Cell_X = DGDetails.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).X
                    Cell_y = DGDetails.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Y
                    .Top = DGDetails.Top + Cell_y
                    .Left = DGDetails.Left + Cell_X
                    .Width = DGDetails.Columns(e.ColumnIndex).Width + 20
                    ' An empty cell leaves the combo's previous text in place; only a non-empty
                    ' cell value overwrites it.
                    If NoNull(DGDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) <> "" Then
                        .Text = NoNull(DGDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    End If
                    .Visible = True
                    ' A failed Focus call is ignored and the combo stays shown.
                    Try
                        ComboBox5.Focus()
                    Catch ex As Exception

                    End Try
                End With

        End Select

    End Sub

    Private Sub DGDetails_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGDetails.RowsRemoved

    End Sub


    ''' <summary>
    ''' Any key hides the picker. Enter then moves the selection by the current column's name, but
    ''' only for Unit and DeliveryType; in the 員工姓名 column Enter just hides it.
    ''' </summary>
    Private Sub ComboBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox5.KeyDown
        If (beEdit = False And beAddnew = False) Then
            Exit Sub
        End If
        ComboBox5.Visible = False
        If e.KeyCode = Keys.Enter Then
            Select Case DGDetails.Columns(DGDetails.CurrentCell.ColumnIndex).Name
                Case "Unit"

                    DGDetails.Rows(DGDetails.CurrentRow.Index).Cells("UnitPrice").Selected = True
                Case "DeliveryType"
                    DGDetails.Rows(DGDetails.CurrentRow.Index).Cells("DeliveryQuantity").Selected = True
            End Select
        End If
    End Sub

    Private Sub ComboBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.LostFocus
        sender.visible = False
        Application.DoEvents()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged


    End Sub

    Private Sub ComboBox5_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedValueChanged
        ' As with ComboBox4, the selection is written into the current grid cell.
        DGDetails.Rows(DGDetails.CurrentRow.Index).Cells(DGDetails.CurrentCell.ColumnIndex).Value = sender.text
    End Sub


    Private Sub DGDetails_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellValidated

    End Sub

    ''' <summary>
    ''' Rows below zero are header events. Writes that 填入獎金規則 makes to 計價方式 and the other figure
    ''' columns fire this handler again but fall outside the Select, so there is no recursion.
    ''' </summary>
    Private Sub DGDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellValueChanged
        ' A changed employee or sales figure gets the line's bonus from the rules, and the totals
        ' follow.
        If (beEdit = False And beAddnew = False) Or e.RowIndex < 0 Then Exit Sub
        Select Case DGDetails.Columns(e.ColumnIndex).Name
            Case "員工姓名", "業績"
                ' A non-empty value typed into the last line first appends a fresh blank line, so
                ' one always stays at the bottom for the next entry.
                If e.RowIndex = DGDetails.Rows.Count - 1 AndAlso NoNull(DGDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) <> "" Then 新增空白行()
                計算(e.RowIndex)
                計算合計()
        End Select
    End Sub

    Private Sub txtID_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtExplain.MouseMove, txtPayMonth.MouseMove, txtID.MouseMove
        Application.DoEvents()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reloads the list through S001_Load載入清單.
        S001_Load載入清單()
    End Sub

    Private Sub txtFindCustomer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Application.DoEvents()
    End Sub


    Private Sub CombFind_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.visible = False
    End Sub
    Private Sub CombFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Copies the text into ListObject through late binding.
        ListObject.text = sender.text
    End Sub
    Private Sub txtFindProductNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dgListGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgListGrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Recomputes one line's bonus, stopping when its 員工姓名 cell is Nothing. Val takes the leading
    ''' number of the 業績 text, so "1500" gives 1500.
    ''' </summary>
    Sub 計算(ByVal CountIndex As Integer)
        If Me.DGDetails.Rows(CountIndex).Cells("員工姓名").Value Is Nothing Then Exit Sub
        Me.填入獎金規則(Me.DGDetails.Rows(CountIndex).Cells("員工姓名").Value.ToString, Val(Me.DGDetails.Rows(CountIndex).Cells("業績").Value.ToString), CountIndex)
    End Sub

    ''' <summary>With no rule for the sales, line NowRowIndex's method is 不詳 and its figures are zero.</summary>
    Private Sub 清除獎金(ByVal NowRowIndex As Integer)
        With Me.DGDetails
            .Rows(NowRowIndex).Cells("計價方式").Value = "不詳"
            .Rows(NowRowIndex).Cells("比率").Value = 0
            .Rows(NowRowIndex).Cells("提撥金額").Value = 0
            .Rows(NowRowIndex).Cells("業績獎金").Value = 0
            .Rows(NowRowIndex).Cells("團體獎金").Value = 0
        End With
    End Sub

    ''' <summary>
    ''' Fills line NowRowIndex from the first rule row whose employee matches Pn and whose 金額起 to
    ''' 金額迄 range contains Tsum. A zero Tsum or an empty name returns with the line unchanged.
    ''' </summary>
    Sub 填入獎金規則(ByVal Pn As String, ByVal Tsum As Decimal, ByVal NowRowIndex As Integer)
        If Tsum = 0 Or Pn = "" Then Exit Sub
        ' Tsum is written into the SQL as number text and the employee name with quotes doubled.
        ' The rule master and detail tables are joined on 單據編號.
        Dim SelStr As String = "Select 獎金規則明細.* From 獎金規則主表,獎金規則明細 Where (員工姓名 = '" & Replace(Pn, "'", "''") & "' ) " & _
            "And  (" & Tsum & " >=金額起 AND " & Tsum & " <=金額迄) AND  (獎金規則主表.單據編號=獎金規則明細.單據編號) "
        '-----------------SQL SERVER----查詢---------------------------------
        Try
            ' SqlVerFlag chooses SQL Server or a Jet OLE DB file; both branches fill the line the
            ' same way.
            If SqlVerFlag = True Then
                Using MyC As New System.Data.SqlClient.SqlConnection(PrivomexSourceString)
                    MyC.Open()
                    Dim MyCm As New System.Data.SqlClient.SqlCommand(SelStr, MyC)
                    ' The select runs here once as a non-query, and only the reader opened next is
                    ' used.
                    MyCm.ExecuteNonQuery()
                    Dim rs As System.Data.SqlClient.SqlDataReader
                    rs = MyCm.ExecuteReader
                    ' Only the first matching row is read, so overlapping ranges resolve to
                    ' whichever row the database returns first.
                    If rs.Read = True Then
                        With Me.DGDetails
                            .Rows(NowRowIndex).Cells("計價方式").Value = NoNull(rs("提撥方式"))
                            .Rows(NowRowIndex).Cells("比率").Value = NoNull(rs("總金額或比率"))
                            Select Case NoNull(rs("提撥方式"))
                                Case "比例提撥", "比率提撥"
                                    ' A rate method takes a percentage of the line's 業績: rate 5 on
                                    ' 20000 gives 1000. Any other method uses 總金額或比率 as a fixed
                                    ' amount, so 800 gives 800 whatever the sales.
                                    .Rows(NowRowIndex).Cells("提撥金額").Value = Val(.Rows(NowRowIndex).Cells("業績").Value) * (Val(NoNull(rs("總金額或比率"))) / 100)
                                Case Else
                                    .Rows(NowRowIndex).Cells("提撥金額").Value = Val(NoNull(rs("總金額或比率")))

                            End Select

                            ' 提撥比率 splits 提撥金額 between the line's bonus and the group bonus. With
                            ' 60 percent, 1000 becomes 600 and 400, and the two always add back to
                            ' 提撥金額.
                            .Rows(NowRowIndex).Cells("業績獎金").Value = Val(.Rows(NowRowIndex).Cells("提撥金額").Value) * (Val(NoNull(rs("提撥比率"))) / 100)
                            .Rows(NowRowIndex).Cells("團體獎金").Value = Val(.Rows(NowRowIndex).Cells("提撥金額").Value) * ((100 - Val(NoNull(rs("提撥比率")))) / 100)
                        End With
                    Else
                        清除獎金(NowRowIndex)
                    End If
                    MyC.Close()
                    rs = Nothing
                End Using
            Else
                Dim builder As New System.Data.OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                ' For Jet, PrivomexSourceString is the data source of the built connection string,
                ' not a full connection string.
                builder.DataSource = PrivomexSourceString
                Using OneC As New OleDb.OleDbConnection(builder.ConnectionString)
                    OneC.Open()
                    Dim MyCm As New OleDb.OleDbCommand(SelStr, OneC)
                    Dim rs As OleDb.OleDbDataReader
                    rs = MyCm.ExecuteReader
                    If rs.Read = True Then

                        With Me.DGDetails
                            .Rows(NowRowIndex).Cells("計價方式").Value = NoNull(rs("提撥方式"))
                            .Rows(NowRowIndex).Cells("比率").Value = NoNull(rs("總金額或比率"))
                            Select Case NoNull(rs("提撥方式"))
                                Case "比例提撥", "比率提撥"
                                    .Rows(NowRowIndex).Cells("提撥金額").Value = Val(.Rows(NowRowIndex).Cells("業績").Value) * (Val(NoNull(rs("總金額或比率"))) / 100)
                                Case Else
                                    .Rows(NowRowIndex).Cells("提撥金額").Value = Val(NoNull(rs("總金額或比率")))
                            End Select

                            .Rows(NowRowIndex).Cells("業績獎金").Value = Val(.Rows(NowRowIndex).Cells("提撥金額").Value) * (Val(NoNull(rs("提撥比率"))) / 100)
                            .Rows(NowRowIndex).Cells("團體獎金").Value = Val(.Rows(NowRowIndex).Cells("提撥金額").Value) * ((100 - Val(NoNull(rs("提撥比率")))) / 100)
                        End With
                    Else
                        清除獎金(NowRowIndex)

                    End If
                    OneC.Close()
                    rs = Nothing
                End Using
            End If
        Catch ex As Exception
            ' Errors are only shown, and any cells already filled for the line keep their new
            ' values.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads employees into ComboBox3 and lays it exactly over TextBox1 with the same text. The
    ''' box is then edited through the combo in front of it.
    ''' </summary>
    Private Sub TextBox1_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ComboBox3.Items.Clear()
        載入員工資料(ComboBox3, "")
        With ComboBox3
            .Left() = sender.left
            .Width() = sender.width
            .Top() = sender.top
            .Text() = sender.Text
            .Visible = True
            .BringToFront()
            .Focus()
        End With
    End Sub
    Private Sub TextBox1_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub ComboBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.LostFocus
        sender.VISIBLE = False
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Copies the combo's choice back into TextBox1.
        TextBox1.Text() = sender.TEXT
    End Sub

    Private Sub ComboBox3_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.TabIndexChanged
        TextBox1.Text() = sender.TEXT
    End Sub


    Private Sub DGDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellContentClick

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Reloads the list when ComboBox1 changes, but not while StartFlage is set.
        If Not StartFlage Then S001_Load載入清單()
    End Sub

    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExplain.GotFocus, txtPayMonth.GotFocus, txtID.GotFocus
        ' Enter moves on from 單據編號 to 月份, to 備註, then to the lines.
        If sender Is txtID Then
            NexttBox = txtPayMonth
        ElseIf sender Is txtPayMonth Then
            NexttBox = txtExplain
        Else
            NexttBox = DGDetails
        End If
        sender.backcolor = Color.FromArgb(255, 255, 192)
    End Sub

    ''' <summary>
    ''' Fills in the current month as yyyyMM, which passes the month check in CheckSavedataOK. A
    ''' non-empty month is replaced only after a Yes answer.
    ''' </summary>
    Private Sub txtPayMonth_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayMonth.DoubleClick
        If beEdit = False And beAddnew = False Then Exit Sub
        If txtPayMonth.Text.Trim <> "" Then
            If MsgBox("您確定要將新的月份" + Format(Now, "yyyyMM") + " 取代目前 " + txtPayMonth.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If
        txtPayMonth.Text = Format(Now, "yyyyMM")
    End Sub
End Class
