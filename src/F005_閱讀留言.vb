'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F005_閱讀留言
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F005_閱讀留言"
    End Sub
End Class
