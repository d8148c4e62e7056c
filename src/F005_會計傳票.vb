'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F005_會計傳票
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F005_會計傳票"
    End Sub
End Class
