'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F096_物料基資
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F096_物料基資"
    End Sub
End Class
