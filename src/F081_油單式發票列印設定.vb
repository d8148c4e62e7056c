''' <summary>
''' Dialog that loads the top, left and bottom invoice print offsets from system option settings
''' into three text boxes, and saves them back only when OK is clicked.
''' </summary>
Public Class F081_油單式發票列印設定
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Val keeps only the leading numeric part of the text, so "12mm" is saved as "12" and
        ' blank or non-numeric input is saved as "0".
        Call 寫入系統選項設定記錄("InvoicePrtTop", CStr(Val(Me.TxtTop.Text)), 0)
        Call 寫入系統選項設定記錄("InvoicePrtLeft", CStr(Val(Me.TxtLeft.Text)), 0)
        Call 寫入系統選項設定記錄("InvoicePrtBom", CStr(Val(Me.txtBom.Text)), 0)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub F081_油單式發票列印設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TxtLeft.Text = 公用程序.取得系統選項設定("InvoicePrtLeft", CStr(0))
        Me.TxtTop.Text = 公用程序.取得系統選項設定("InvoicePrtTop", CStr(0))
        Me.txtBom.Text = 公用程序.取得系統選項設定("InvoicePrtBom", CStr(0))
    End Sub
End Class
