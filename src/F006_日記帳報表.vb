Public Class F006_日記帳報表

    ''' <summary>
    ''' The journal of the vouchers from DateTimePicker1 to DateTimePicker2 (yyyyMMdd), narrowed by
    ''' the subject code in ComboBox1 and the account in ComboBox2 when they are given.
    ''' </summary>
    Public Overrides Sub 執行()
        Frm_DeliveryReport2.列印日記帳(Format(Me.DateTimePicker1.Value, "yyyyMMdd"), Format(Me.DateTimePicker2.Value, "yyyyMMdd"), Me.ComboBox1.Text, Me.ComboBox2.Text)
    End Sub
End Class
