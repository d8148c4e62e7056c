<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F025_歷史訊息
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F025_歷史訊息))
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.Button3 = New System.Windows.Forms.Button()
      Me.Button2 = New System.Windows.Forms.Button()
      Me.Button1 = New System.Windows.Forms.Button()
      Me.RadioButton5 = New System.Windows.Forms.RadioButton()
      Me.RadioButton4 = New System.Windows.Forms.RadioButton()
      Me.RadioButton3 = New System.Windows.Forms.RadioButton()
      Me.RadioButton2 = New System.Windows.Forms.RadioButton()
      Me.RadioButton1 = New System.Windows.Forms.RadioButton()
      Me.ComboBox1 = New System.Windows.Forms.ComboBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.dgMessage = New System.Windows.Forms.DataGridView()
      Me.Panel1.SuspendLayout()
      CType(Me.dgMessage, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'Panel1
      '
      Me.Panel1.AccessibleDescription = Nothing
      Me.Panel1.AccessibleName = Nothing
      resources.ApplyResources(Me.Panel1, "Panel1")
      Me.Panel1.BackgroundImage = Nothing
      Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.Panel1.Controls.Add(Me.Button3)
      Me.Panel1.Controls.Add(Me.Button2)
      Me.Panel1.Controls.Add(Me.Button1)
      Me.Panel1.Controls.Add(Me.RadioButton5)
      Me.Panel1.Controls.Add(Me.RadioButton4)
      Me.Panel1.Controls.Add(Me.RadioButton3)
      Me.Panel1.Controls.Add(Me.RadioButton2)
      Me.Panel1.Controls.Add(Me.RadioButton1)
      Me.Panel1.Controls.Add(Me.ComboBox1)
      Me.Panel1.Controls.Add(Me.Label1)
      Me.Panel1.Font = Nothing
      Me.Panel1.Name = "Panel1"
      '
      'Button3
      '
      Me.Button3.AccessibleDescription = Nothing
      Me.Button3.AccessibleName = Nothing
      resources.ApplyResources(Me.Button3, "Button3")
      Me.Button3.BackgroundImage = Nothing
      Me.Button3.Font = Nothing
      Me.Button3.Name = "Button3"
      Me.Button3.UseVisualStyleBackColor = True
      '
      'Button2
      '
      Me.Button2.AccessibleDescription = Nothing
      Me.Button2.AccessibleName = Nothing
      resources.ApplyResources(Me.Button2, "Button2")
      Me.Button2.BackgroundImage = Nothing
      Me.Button2.Font = Nothing
      Me.Button2.Name = "Button2"
      Me.Button2.UseVisualStyleBackColor = True
      '
      'Button1
      '
      Me.Button1.AccessibleDescription = Nothing
      Me.Button1.AccessibleName = Nothing
      resources.ApplyResources(Me.Button1, "Button1")
      Me.Button1.BackgroundImage = Nothing
      Me.Button1.Font = Nothing
      Me.Button1.Name = "Button1"
      Me.Button1.UseVisualStyleBackColor = True
      '
      'RadioButton5
      '
      Me.RadioButton5.AccessibleDescription = Nothing
      Me.RadioButton5.AccessibleName = Nothing
      resources.ApplyResources(Me.RadioButton5, "RadioButton5")
      Me.RadioButton5.BackgroundImage = Nothing
      Me.RadioButton5.Font = Nothing
      Me.RadioButton5.Name = "RadioButton5"
      Me.RadioButton5.TabStop = True
      Me.RadioButton5.UseVisualStyleBackColor = True
      '
      'RadioButton4
      '
      Me.RadioButton4.AccessibleDescription = Nothing
      Me.RadioButton4.AccessibleName = Nothing
      resources.ApplyResources(Me.RadioButton4, "RadioButton4")
      Me.RadioButton4.BackgroundImage = Nothing
      Me.RadioButton4.Font = Nothing
      Me.RadioButton4.Name = "RadioButton4"
      Me.RadioButton4.TabStop = True
      Me.RadioButton4.UseVisualStyleBackColor = True
      '
      'RadioButton3
      '
      Me.RadioButton3.AccessibleDescription = Nothing
      Me.RadioButton3.AccessibleName = Nothing
      resources.ApplyResources(Me.RadioButton3, "RadioButton3")
      Me.RadioButton3.BackgroundImage = Nothing
      Me.RadioButton3.Font = Nothing
      Me.RadioButton3.Name = "RadioButton3"
      Me.RadioButton3.TabStop = True
      Me.RadioButton3.UseVisualStyleBackColor = True
      '
      'RadioButton2
      '
      Me.RadioButton2.AccessibleDescription = Nothing
      Me.RadioButton2.AccessibleName = Nothing
      resources.ApplyResources(Me.RadioButton2, "RadioButton2")
      Me.RadioButton2.BackgroundImage = Nothing
      Me.RadioButton2.Font = Nothing
      Me.RadioButton2.Name = "RadioButton2"
      Me.RadioButton2.TabStop = True
      Me.RadioButton2.UseVisualStyleBackColor = True
      '
      'RadioButton1
      '
      Me.RadioButton1.AccessibleDescription = Nothing
      Me.RadioButton1.AccessibleName = Nothing
      resources.ApplyResources(Me.RadioButton1, "RadioButton1")
      Me.RadioButton1.BackgroundImage = Nothing
      Me.RadioButton1.Checked = True
      Me.RadioButton1.Font = Nothing
      Me.RadioButton1.Name = "RadioButton1"
      Me.RadioButton1.TabStop = True
      Me.RadioButton1.UseVisualStyleBackColor = True
      '
      'ComboBox1
      '
      Me.ComboBox1.AccessibleDescription = Nothing
      Me.ComboBox1.AccessibleName = Nothing
      resources.ApplyResources(Me.ComboBox1, "ComboBox1")
      Me.ComboBox1.BackgroundImage = Nothing
      Me.ComboBox1.Font = Nothing
      Me.ComboBox1.FormattingEnabled = True
      Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2")})
      Me.ComboBox1.Name = "ComboBox1"
      '
      'Label1
      '
      Me.Label1.AccessibleDescription = Nothing
      Me.Label1.AccessibleName = Nothing
      resources.ApplyResources(Me.Label1, "Label1")
      Me.Label1.Font = Nothing
      Me.Label1.Name = "Label1"
      '
      'dgMessage
      '
      Me.dgMessage.AccessibleDescription = Nothing
      Me.dgMessage.AccessibleName = Nothing
      resources.ApplyResources(Me.dgMessage, "dgMessage")
      Me.dgMessage.BackgroundImage = Nothing
      Me.dgMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.dgMessage.Font = Nothing
      Me.dgMessage.Name = "dgMessage"
      Me.dgMessage.RowTemplate.Height = 24
      '
      'F025_歷史訊息
      '
      Me.AccessibleDescription = Nothing
      Me.AccessibleName = Nothing
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
      Me.BackgroundImage = Nothing
      Me.Controls.Add(Me.dgMessage)
      Me.Controls.Add(Me.Panel1)
      Me.Font = Nothing
      Me.Name = "F025_歷史訊息"
      Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      CType(Me.dgMessage, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents dgMessage As System.Windows.Forms.DataGridView
End Class
