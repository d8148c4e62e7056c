'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F080_發票簿管理
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F080_發票簿管理"
    End Sub
End Class
