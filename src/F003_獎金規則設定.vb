'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F003_獎金規則設定
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F003_獎金規則設定"
    End Sub
End Class
