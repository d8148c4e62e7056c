''' <summary>
''' Wraps the save-check dialog so that reading the default property with an error text and a prompt
''' text shows it and returns whether the user pressed OK. ShowProductID first shows the form
''' modeless to fill and style its RichTextBox, then hides it, reopens it modally and disposes it.
''' Errors in red bold disable OK; a prompt without errors re-enables it and adds a red question
''' asking whether to save anyway.
''' </summary>
Public Class TListProductID
    Dim FProductID As String
    Dim SaveChosen As Boolean

    Default Public Property ProductID(ByVal T1 As String, ByVal T2 As String) As Object
        Set(ByVal value As Object)
            ' Setting only stores the value; the next Get overwrites it with a fresh dialog
            ' result.
            FProductID = value
        End Set
        Get
            FProductID = ShowProductID(T1, T2)
            Return FProductID
        End Get
    End Property
    Function ShowProductID(ByVal SaveCheckMessage As String, ByVal ToPromptMessage As String) As Object
        Dim F As New F101_存檔專家視窗
        Dim strMsgNotice As String
        strMsgNotice = ""
        Dim PromptLen As Integer = 0
        Dim Full_Length As Integer

        With F
            .Show()
            Full_Length = 0
            If SaveCheckMessage <> "" Then
                ' The notice is appended before measuring, so the red bold selection covers it,
                ' stopping two characters short of the trimmed length.
                SaveCheckMessage &= vbCrLf & "請排除上述紅色字體問題後，再試一次。"
                .RichTextBox1.Text = SaveCheckMessage
                Full_Length = Len(SaveCheckMessage.Trim)
                .RichTextBox1.Select(0, Full_Length - 2)
                .RichTextBox1.SelectionFont = New System.Drawing.Font("新細明體", 11, FontStyle.Bold)
                .RichTextBox1.SelectionColor = Color.Red
                ' With errors present only Cancel is possible; a following prompt does not
                ' re-enable OK.
                .OK_Button.Enabled = False
                .Refresh()
                Application.DoEvents()
            End If

            If ToPromptMessage <> "" Then
                If SaveCheckMessage = "" Then
                    strMsgNotice = "您是否仍然要存檔? "
                    .OK_Button.Enabled = True
                End If
                Full_Length = Len(.RichTextBox1.Text)
                .RichTextBox1.Text = .RichTextBox1.Text & vbCrLf & ToPromptMessage
                PromptLen = Len(ToPromptMessage)
                .RichTextBox1.Select(Full_Length, Full_Length + 1 + PromptLen)
                .RichTextBox1.SelectionFont = New System.Drawing.Font("Tahoma", 10, FontStyle.Regular)
                .RichTextBox1.SelectionColor = Color.Green
                Application.DoEvents()
                .Refresh()
                .Focus()
            End If


            If strMsgNotice <> "" Then
                Full_Length = Len(.RichTextBox1.Text)
                .RichTextBox1.Text = .RichTextBox1.Text & vbCrLf & strMsgNotice
                PromptLen = Len(strMsgNotice)
                .RichTextBox1.Select(Full_Length, Full_Length + 1 + PromptLen)
                .RichTextBox1.SelectionFont = New System.Drawing.Font("Tahoma", 11, FontStyle.Bold)
                .RichTextBox1.SelectionColor = Color.Red
                Application.DoEvents()
                .Refresh()
                .Focus()
            End If
            ' The form must be hidden first because ShowDialog cannot be called on an already
            ' visible form.
            .Visible = False
        End With
        If F.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SaveChosen = True
        Else
            SaveChosen = False
        End If
        F.Dispose()

        Return SaveChosen

    End Function
End Class
