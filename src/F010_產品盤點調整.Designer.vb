<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F010_產品盤點調整
    Inherits GarnoNor.A000_FormBase

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'F010_產品盤點調整
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(1108, 597)
        Me.MyTableStatus = "0"
        Me.Name = "F010_產品盤點調整"
        Me.Text = "產品盤點調整"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
