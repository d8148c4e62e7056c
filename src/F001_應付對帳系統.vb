'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F001_應付對帳系統
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F001_應付對帳系統"
    End Sub
End Class
