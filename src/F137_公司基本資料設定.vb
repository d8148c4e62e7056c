'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F137_公司基本資料設定
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F137_公司基本資料設定"
    End Sub
End Class
