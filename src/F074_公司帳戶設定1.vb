'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F074_公司帳戶設定1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F074_公司帳戶設定1"
    End Sub
End Class
