''' <summary>
''' Dialog whose only outcome is its DialogResult: OK and Cancel each set it and close the form, and
''' on load the form brings itself forward and takes focus.
''' </summary>
Public Class F101_存檔專家視窗

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' TListProductID.ShowProductID reads this value after ShowDialog returns to decide what it
        ' returns.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' Mono-only: ShowDialog disables every open form, this one too when TListProductID has shown it first.
    Private Sub F101_存檔專家視窗_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible AndAlso Modal Then Enabled = True
    End Sub

    Private Sub F101_存檔專家視窗_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BringToFront()
        Me.Focus()
    End Sub
End Class
