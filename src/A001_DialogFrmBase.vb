'The base of the query dialogs (F006, F007, F008, F012): the range, the subject and the account, and
'OK, which runs the derived form's 執行, as F083_應收帳款查詢 does.
Public Class A001_DialogFrmBase

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        執行()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Overridable Sub 執行()
    End Sub
End Class
