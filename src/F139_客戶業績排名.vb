'Placeholder screen: nothing in the program describes it beyond its name.
Public Class F139_客戶業績排名
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "F139_客戶業績排名"
    End Sub
End Class
