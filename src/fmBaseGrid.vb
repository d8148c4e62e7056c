''' <summary>
''' Form class that declares no members or behavior of its own.
''' </summary>
Public Class fmBaseGrid

    Private Sub CompanyAccountBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyAccountBindingNavigatorSaveItem.Click

        ' Validating the focused control is all this save handler does.
        Me.Validate()

    End Sub

    Private Sub fmBaseGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private WithEvents FBindingSource As BindingSource
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Answering No returns early and keeps the form open.
        If (MsgBox("離開嗎? ", MsgBoxStyle.YesNo) = vbNo) Then
            Return
        End If
        Me.Close()
    End Sub


    Public Property MyBS() As BindingSource
        Get
            Return FBindingSource
        End Get
        Set(ByVal value As BindingSource)
            FBindingSource = value
            ' Keeps the navigator bound to the same source that MyBS returns.
            Me.BaseBindingNavigator.BindingSource = value
        End Set
    End Property
End Class
