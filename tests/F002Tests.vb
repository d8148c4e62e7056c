Imports System.Reflection
Imports GarnoNor

''' <summary>The sales-return screen F002 (code 002, issue 7) on the stand-in, as F000 shows it.</summary>
Public Class F002Tests
    Private Shared ReadOnly Today As String = Format(Now, "yyyyMMdd")

    ''' <summary>Two customers, a delivery note with two lines, and returns RT00000000 (out of the list's range) to RT00000003.</summary>
    Private Sub PutData()
        StandIn.Login()
        StandIn.Exec("DELETE FROM EL12; DELETE FROM 銷貨管理主表; DELETE FROM 銷貨管理明細; DELETE FROM D023_DeliveryReturn_Main; DELETE FROM D023_DeliveryReturn_Details")
        StandIn.Exec("INSERT INTO EL12 (EL120, EL121, 業務) VALUES ('C01', N'甲公司', N'王小明'); INSERT INTO EL12 (EL120, EL121, 業務) VALUES ('C02', N'乙公司', N'李大華')")
        StandIn.Exec("INSERT INTO 銷貨管理主表 (單據編號, 客戶, 業務, 稅金類別) VALUES ('SA001', N'甲公司', N'王小明', N'稅外加'); " &
                     "INSERT INTO 銷貨管理明細 (單據編號, 項次, 印件編號, 品名, 出貨數量, 請款數量, 單價, 小計) VALUES ('SA001', 1, 'L001', N'名片', 100, 100, 2, 200); " &
                     "INSERT INTO 銷貨管理明細 (單據編號, 項次, 印件編號, 品名, 出貨數量, 請款數量, 單價, 小計) VALUES ('SA001', 2, 'L002', N'貼紙', 50, 50, 3, 150)")
        For Each r In {"RT00000000,20000105,乙公司", "RT00000001," & Today & ",甲公司", "RT00000002," & Today & ",乙公司", "RT00000003," & Today & ",甲公司"}
            Dim v = r.Split(","c)
            StandIn.Exec(String.Format("INSERT INTO D023_DeliveryReturn_Main (DeliveryReturnNo, CustomerName, CreateDate, DeliveryNo, TaxType, TaxRatio, InvoiceType, SumTotal, InvoiceAmount, TaxAmount, InvoiceTotalSum, ReturnSum, CreateUser) " &
                                       "VALUES ('{0}', N'{2}', {1}, 'SA001', N'稅外加', 5, 2, 100, 100, 5, 105, 105, 'tester'); " &
                                       "INSERT INTO D023_DeliveryReturn_Details (DeliveryReturnNo, ItemNo, LabNo, ProductName, ReturnsQuantity, ValuationQuantity, UnitPrice, SubTotal) VALUES ('{0}', 1, 'L001', N'名片', 50, 50, 2, 100)", v(0), v(1), v(2)))
        Next
        StandIn.Exec("INSERT INTO D023_DeliveryReturn_Details (DeliveryReturnNo, ItemNo, LabNo, ProductName, ReturnsQuantity, ValuationQuantity, UnitPrice, SubTotal) VALUES ('RT00000002', 2, 'L002', N'貼紙', 10, 10, 3, 30)")
    End Sub

    Private Sub Show(drive As Action(Of F002_銷貨退回管理))
        GarnoNor.My.MyProject.Forms.F002_銷貨退回管理 = Nothing  'a fresh screen, as F000 shows it once
        Ui.ShowModal(GarnoNor.My.MyProject.Forms.F002_銷貨退回管理, Sub(f) drive(CType(f, F002_銷貨退回管理)))
    End Sub

    Private Sub Click(f As F002_銷貨退回管理, name As String)
        f.BindingNavigator1.Items(name).PerformClick()
        Ui.Pump()
    End Sub

    ''' <summary>Raises a control's own event (GotFocus, DoubleClick, KeyPress) as the user would.</summary>
    Private Sub Raise(c As Object, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Ui.Pump()
    End Sub

    ''' <summary>Focuses a box (its picker opens on ComboBox2), picks an entry and leaves the picker.</summary>
    Private Sub Pick(f As F002_銷貨退回管理, box As TextBox, entry As String)
        Raise(box, "OnGotFocus", EventArgs.Empty)
        Assert.True(f.ComboBox2.Visible)
        f.ComboBox2.SelectedIndex = f.ComboBox2.Items.IndexOf(entry)
        Raise(f.ComboBox2, "OnLostFocus", EventArgs.Empty)
    End Sub

    Private Function Lines(f As F002_銷貨退回管理, column As String) As String()
        Return f.DGDetails.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) NoNull(r.Cells(column).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Opening_lists_the_range_shows_the_last_return_and_moves()
        PutData()
        Show(Sub(f)
                 Assert.Equal({"RT00000001", "RT00000002", "RT00000003"}, f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                 Assert.Equal("RT00000003", f.txtID.Text)
                 Assert.Equal({"名片"}, Lines(f, "ProductName"))
                 Assert.Equal("100", Val(f.LabSumTotal.Text).ToString)
                 Assert.Equal("月結開發票", f.txtInvoiceTypeStr.Text)
                 Click(f, "bnMoveFirst")
                 Assert.Equal("RT00000000", f.txtID.Text)
                 Click(f, "bnMovePrevious")
                 Assert.Equal({"已經是最前面一筆了。"}, Ui.Texts)
                 Click(f, "bnMoveNext")
                 Click(f, "bnMoveNext")
                 Assert.Equal("RT00000002", f.txtID.Text)
                 Assert.Equal({"名片", "貼紙"}, Lines(f, "ProductName"))
                 Click(f, "bnMoveLast")
                 Assert.Equal("RT00000003", f.txtID.Text)
                 f.bnPosition.Text = "RT00000001"
                 Raise(f.bnPosition.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                 Assert.Equal("RT00000001", f.txtID.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Adding_a_return_from_a_delivery_note_saves_header_and_lines()
        PutData()
        Show(Sub(f)
                 Click(f, "bnAddNew")
                 Assert.Equal("", f.txtID.Text)
                 Pick(f, f.txtCustomerName, "乙公司")
                 Assert.Equal("乙公司", f.txtCustomerName.Text)
                 Assert.Equal("李大華", f.txtSalseName.Text)
                 Pick(f, f.txtDeliveryNo, "SA001")
                 Assert.Equal({"名片", "貼紙"}, Lines(f, "ProductName"))
                 Pick(f, f.txtInvoiceTypeStr, "月結開發票")
                 f.txtTaxRatio.Text = "5"
                 Pick(f, f.txtTaxType, "稅外加")
                 f.DGDetails.CurrentCell = f.DGDetails.Rows(1).Cells("ValuationQuantity")
                 f.DGDetails.CurrentCell.Value = 20D
                 Ui.Pump()
                 Assert.Equal({"200", "60"}, Lines(f, "SubTotal").Select(Function(s) Val(s).ToString))
                 Assert.Equal(260, Val(f.LabSumTotal.Text))
                 Assert.Equal(13, Val(f.txtTaxAmount.Text))
                 Assert.Equal(273, Val(f.txtInvoiceTotalSum.Text))
                 Assert.Equal(273, Val(f.LabReturnSum.Text))
                 Click(f, "bnSave")
                 Assert.Empty(Ui.Texts)
                 Assert.Equal("RT00000004", f.txtID.Text)
                 Assert.Contains("RT00000004", f.dgListGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
             End Sub)
        Dim head = StandIn.Rows("SELECT CustomerName, SelaseName, DeliveryNo, InvoiceType, TaxType, SumTotal, TaxAmount, InvoiceTotalSum, CreateUser, CreateDate FROM D023_DeliveryReturn_Main WHERE DeliveryReturnNo = 'RT00000004'").Rows(0)
        Assert.Equal({"乙公司", "李大華", "SA001", "2", "稅外加", "260", "13", "273", "tester", Today}, head.ItemArray.Select(Function(o) Val(o.ToString).ToString).Zip(head.ItemArray, Function(n, o) If(IsNumeric(o), n, o.ToString)))
        Dim saved = StandIn.Rows("SELECT ItemNo, ProductName, ValuationQuantity, SubTotal FROM D023_DeliveryReturn_Details WHERE DeliveryReturnNo = 'RT00000004' ORDER BY ItemNo")
        Assert.Equal({"1 名片 100 200", "2 貼紙 20 60"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(o) If(IsNumeric(o), Val(o.ToString).ToString, o.ToString)))))
    End Sub
End Class
