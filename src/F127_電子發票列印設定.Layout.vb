' Edits the print layout of one settings record: a grid lists records by number and bank, and a
' number typed into bnPosition or passed to 外部呼叫 opens one through OpenMdb. Six preview labels
' (title, amount, capitalization, year, month, day) are placed over a picture. Their fonts come
' from name/size/style text boxes and their places from numeric fields, and every change to those
' fields goes through 設定讀取字型 to redraw the labels. Dragging a label runs the other way: the
' MouseDown/MouseMove/MouseUp handlers share MoveLabel, MoveLeft, MoveTop, MovX, Movy and
' mbMoving, and write the new place back into the numeric fields. Editing works only while beEdit
' or beAddNew is set, and the key, mouse and font-dialog handlers check that first.
Partial Public Class F127_電子發票列印設定
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the list grid by hand with two bound columns; rows can be selected several at a time
    ''' but not added or deleted from the grid.
    ''' </summary>
    Private Sub SetGrid_List()
        With dgListGrid
            ' With auto-generation off, only the columns added below are shown, whatever else the
            ' bound source holds; each column binds through its DataPropertyName.
            .AutoGenerateColumns = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .MultiSelect = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowTemplate.Height = 25

            ' Programmatic sort mode means a header click does not sort the rows by itself; any
            ' sorting must be done in code.
            Dim dgvtxtcolumn_A1 As New DataGridViewTextBoxColumn With {.DataPropertyName = "CheckSetNo", .HeaderText = "單據編號", .Name = "CheckSetNo", .ReadOnly = True, .Width = 85, .SortMode = DataGridViewColumnSortMode.Programmatic}
            .Columns.Add(dgvtxtcolumn_A1)
            ' Bank is the only editable column; CheckSetNo stays read-only.
            Dim dgvtxtcolumn_A2 As New DataGridViewTextBoxColumn With {.DataPropertyName = "Bank", .HeaderText = "銀行名稱", .Name = "Bank", .ReadOnly = False, .Width = 80, .SortMode = DataGridViewColumnSortMode.Programmatic}
            .Columns.Add(dgvtxtcolumn_A2)

        End With
    End Sub

    ''' <summary>
    ''' Lets other code open a record by number; an empty string is ignored and nothing is opened.
    ''' </summary>
    Public Sub 外部呼叫(ByVal tf As String)
        If tf <> "" Then
            ' The number is put into bnPosition first, so the box shows the record that OpenMdb is
            ' then given.
            bnPosition.Text = tf
            Call OpenMdb(bnPosition.Text)
        End If
    End Sub


    Private Sub bnPosition_Click(sender As Object, e As EventArgs) Handles bnPosition.Click

    End Sub

    Private Sub bnPosition_KeyPress(sender As Object, e As KeyPressEventArgs) Handles bnPosition.KeyPress
        ' 13 is the Enter key: the typed number is opened.
        If Asc(e.KeyChar) = 13 Then
            ' A blank or whitespace-only entry is ignored, and the number is trimmed before it is
            ' opened.
            If Not bnPosition.Text.Trim = "" Then
                OpenMdb(bnPosition.Text.Trim)
            End If
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs)
        ' The paper offset is reapplied only while editing or adding.
        If Not beEdit And Not beAddNew Then Exit Sub

        紙張位置()
    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub TextCapitalizationFontBold_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextCapitalizationFontSize.KeyPress, TextCapitalizationFontName.KeyPress, TextCapitalizationFontBold.KeyPress, TextBank.KeyPress, TextPaper_Left.KeyPress, TextPaper_Top.KeyPress, TextPaper_Distance.KeyPress, txtID.KeyPress
        ' Setting KeyChar to Nothing discards the key, so these fields take no typing outside edit
        ' or add mode.
        If Not beEdit And Not beAddNew Then
            e.KeyChar = Nothing
            Exit Sub
        Else
        End If
    End Sub

    Private Sub TextCapitalizationFontBold_TextChanged(sender As Object, e As EventArgs) Handles TextCapitalizationFontBold.TextChanged

    End Sub

    Private Sub PreviewLabel_MouseDown(sender As Object, e As MouseEventArgs) Handles LabAmount.MouseDown, LabCapitalization.MouseDown, LabYear.MouseDown, LabDay.MouseDown, LabMonth.MouseDown, LabTitle.MouseDown
        If Not beEdit And Not beAddNew Then Exit Sub

        ' Remembers which label is being dragged, so MouseMove and MouseUp can act on it.
        MoveLabel = sender
        ' Pairs the pressed label with the numeric fields that hold its left and top. All six
        ' labels this handler serves have a case, so MoveLeft and MoveTop are always set before
        ' the drag starts.
        Select Case sender.name

            Case "LabTitle"
                MoveLeft = TextTitleLeft
                MoveTop = TextTitleTop


            Case "LabAmount"
                MoveLeft = TextAmountLeft
                MoveTop = TextAmountTop

            Case "LabCapitalization"
                MoveLeft = TextCapitalizationLeft
                MoveTop = TextCapitalizationTop

            Case "LabYear"
                MoveLeft = TextYearLeft
                MoveTop = TextYearTop

            Case "LabMonth"
                MoveLeft = TextMonthLeft
                MoveTop = TextMonthTop

            Case "LabDay"
                MoveLeft = TextDayLeft
                MoveTop = TextDayTop

        End Select
        ' picSplitter is a copy of the label that follows the mouse; it is brought in front so it
        ' shows above the picture and the other labels.
        picSplitter.BringToFront()
        With MoveLabel
            ' Keeps the point inside the label where it was grabbed, so the grab point stays under
            ' the cursor during the drag.
            MovX = e.X
            Movy = e.Y
            ' Starts the copy at the label's place; the width set here is replaced two lines later
            ' by the label's full width.
            picSplitter.SetBounds(.Left, .Top, .Width \ 2, .Height - 20)
            picSplitter.Text = MoveLabel.Text
            picSplitter.Width = MoveLabel.Width
            picSplitter.Font = .Font
        End With
        picSplitter.Visible = True
        ' MouseMove moves the copy only while this flag is set, and MouseUp clears it.
        mbMoving = True

    End Sub

    Private Sub PreviewLabel_MouseMove(sender As Object, e As MouseEventArgs) Handles LabAmount.MouseMove, LabCapitalization.MouseMove, LabYear.MouseMove, LabDay.MouseMove, LabMonth.MouseMove, LabTitle.MouseMove
        Dim mMovX As Single
        Dim mMovY As Single
        If Not beEdit And Not beAddNew Then Exit Sub

        mMovX = e.X
        mMovY = e.Y
        If mbMoving Then
            Dim rx As Single, ry As Single
            ' Example: a label at Left 100 grabbed at X 10, with the mouse now at X 30 in label
            ' coordinates, gives rx = 30 + 100 - 10 = 120.
            rx = mMovX + MoveLabel.Left - MovX
            ry = mMovY + MoveLabel.Top - Movy
            picSplitter.Left = rx
            picSplitter.Top = ry
            If Int(Val(picSplitter.Left)) > 0 Then
                ' Turns pixels back into the stored unit with the inverse of 設定讀取字型's formula: 120
                ' * 20 / 56.7 ≈ 42.33. The ValueChanged handlers on that field then redraw the
                ' label from the new value.
                MoveLeft.value = Int(Val(picSplitter.Left)) * 20 / 56.7
            Else
                ' A place left of or above the edge is stored as 0, which 設定讀取字型 reads as "leave
                ' the label where it is".
                MoveLeft.value = 0
            End If

            If Int(Val(picSplitter.Top)) > 0 Then
                MoveTop.value = Int(Val(picSplitter.Top)) * 20 / 56.7
            Else
                MoveTop.value = 0
            End If

        End If
    End Sub

    Private Sub PreviewLabel_MouseUp(sender As Object, e As MouseEventArgs) Handles LabAmount.MouseUp, LabCapitalization.MouseUp, LabYear.MouseUp, LabDay.MouseUp, LabMonth.MouseUp, LabTitle.MouseUp
        If Not beEdit And Not beAddNew Then Exit Sub

        ' The drop commits the copy's pixel place to the real label, then hides the copy.
        MoveLabel.Left = picSplitter.Left
        MoveLabel.Top = picSplitter.Top
        picSplitter.Visible = False
        mbMoving = False
    End Sub

    Private Sub F127_電子發票列印設定_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try

            With picDst2
                ' Stretches picDst2 to 5 pixels short of the form's right edge; any exception
                ' during resizing is ignored.
                .Width = Me.Width - .Left - 5
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextTitleFontBold_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextTitleFontSize.KeyPress, TextTitleFontName.KeyPress, TextTitleFontBold.KeyPress, TextTitleTop.KeyPress
        If Not beEdit And Not beAddNew Then
            e.KeyChar = Nothing
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' A change to the title's font name, size or style redraws the title label.
    ''' </summary>
    Private Sub TextTitleFontName_TextChanged(sender As Object, e As EventArgs) Handles TextTitleFontSize.TextChanged, TextTitleFontName.TextChanged, TextTitleFontBold.TextChanged
        設定讀取字型("LabTitle")

    End Sub
    '套用
    Public Sub 紙張位置()
        ' Moves the preview picture by the paper offsets as plain pixels, with no unit conversion;
        ' non-numeric text reads as 0.
        With picSrc2
            .Left = Val(TextPaper_Left.Text)
            .Top = Val(TextPaper_Top.Text)
        End With
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Not beEdit And Not beAddNew Then Exit Sub

        ' The chosen font is applied to the label at once. Writing the name, size and style into
        ' the text boxes then fires their TextChanged handlers, which rebuild the font from those
        ' boxes.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            LabTitle.Font = FontDialog1.Font
            TextTitleFontName.Text = FontDialog1.Font.Name
            TextTitleFontSize.Text = FontDialog1.Font.Size
            ' An enum converted to a string gives its number, e.g. Bold becomes "1", so Val can
            ' read it back.
            TextTitleFontBold.Text = FontDialog1.Font.Style

        End If
    End Sub

    ''' <summary>
    ''' Builds a font from the text boxes of the named label group, applies it, and moves the labels
    ''' from their numeric fields. The case name picks the group, and the date case serves
    ''' "LabYear", "LabMonth" and "LabDay" alike.
    ''' </summary>
    Public Sub 設定讀取字型(ByVal Ft As String)
        Select Case Ft
            Case "LabTitle"
                Try
                    ' Sizes under 4 are raised to 4. Writing "4" fires TextChanged and re-enters
                    ' this method once; the nested call sees 4 and does not write again.
                    If Val(TextTitleFontSize.Text) < 4 Then
                        TextTitleFontSize.Text = 4
                    End If
                    TitleFont.FontName = TextTitleFontName.Text
                    TitleFont.FontSize = Val(TextTitleFontSize.Text)
                    ' The style box holds FontStyle as a number: "3" is Bold plus Italic, and
                    ' empty text reads as 0 (Regular).
                    TitleFont.FontStyle = Val(TextTitleFontBold.Text)
                    ' A negative number falls back to Regular, so no negative value reaches the
                    ' FontStyle cast.
                    If TitleFont.FontStyle < 0 Then TitleFont.FontStyle = FontStyle.Regular
                    ' Bold, italic and strikeout flags on the TitleFont structure are added to the
                    ' number taken from the text box.
                    If TitleFont.FontBold Then TitleFont.FontStyle = TitleFont.FontStyle + FontStyle.Bold
                    If TitleFont.FontItalic Then TitleFont.FontStyle = TitleFont.FontStyle + FontStyle.Italic
                    If TitleFont.FontStrikethru Then TitleFont.FontStyle = TitleFont.FontStyle + FontStyle.Strikeout
                    Dim tTitleFont As Font

                    ' The size is in points, matching the Size that the font dialog writes into
                    ' the box.
                    tTitleFont = New Font(TitleFont.FontName, TitleFont.FontSize, CType(TitleFont.FontStyle, FontStyle), GraphicsUnit.Point)
                    '發票表頭
                    LabTitle.Visible = False

                    LabTitle.Font = tTitleFont
                    LabTitle.Refresh()

                    ' A value of 0, or text that is not a number, leaves the label where it is.
                    If Val(TextTitleLeft.Text) <> 0 Then
                        ' Example: a stored 40 becomes 40 / 20 * 56.7 = 113.4, set as the label's
                        ' Left in pixels.
                        LabTitle.Left = Val(TextTitleLeft.Text) / 20 * 56.7
                    End If

                    If Val(TextTitleTop.Text) <> 0 Then
                        LabTitle.Top = Val(TextTitleTop.Text) / 20 * 56.7
                    End If

                    LabTitle.Visible = True
                Catch ex As Exception
                    ' Only the title branch catches errors; a failure in the other branches goes
                    ' up to the caller.
                    MsgBox(ex.Message)
                End Try

            Case "LabAmount"

                If Val(TextAmountFontSize.Text) < 4 Then
                    TextAmountFontSize.Text = 4
                End If
                LabAmountFont.FontName = TextAmountFontName.Text
                LabAmountFont.FontSize = Val(TextAmountFontSize.Text)
                LabAmountFont.FontStyle = Val(TextAmountFontBold.Text)
                If LabAmountFont.FontStyle < 0 Then LabAmountFont.FontStyle = FontStyle.Regular
                If LabAmountFont.FontBold Then LabAmountFont.FontStyle = LabAmountFont.FontStyle + FontStyle.Bold
                If LabAmountFont.FontItalic Then LabAmountFont.FontStyle = LabAmountFont.FontStyle + FontStyle.Italic
                If LabAmountFont.FontStrikethru Then LabAmountFont.FontStyle = LabAmountFont.FontStyle + FontStyle.Strikeout
                Dim tAmountFont As Font

                tAmountFont = New Font(LabAmountFont.FontName, LabAmountFont.FontSize, CType(LabAmountFont.FontStyle, FontStyle), GraphicsUnit.Point)

                '金額

                LabAmount.Font = tAmountFont
                LabAmount.Refresh()
                If Val(TextAmountLeft.Text) <> 0 Then
                    LabAmount.Left = Val(TextAmountLeft.Text) / 20 * 56.7
                End If

                If Val(TextAmountTop.Text) <> 0 Then
                    LabAmount.Top = Val(TextAmountTop.Text) / 20 * 56.7
                End If

            Case "LabCapitalization"
                If Val(TextCapitalizationFontSize.Text) < 4 Then
                    TextCapitalizationFontSize.Text = 4
                End If
                CapitalizationFont.FontName = TextCapitalizationFontName.Text
                CapitalizationFont.FontSize = Val(TextCapitalizationFontSize.Text)
                CapitalizationFont.FontStyle = Val(TextCapitalizationFontBold.Text)
                If CapitalizationFont.FontStyle < 0 Then CapitalizationFont.FontStyle = FontStyle.Regular
                If CapitalizationFont.FontBold Then CapitalizationFont.FontStyle = CapitalizationFont.FontStyle + FontStyle.Bold
                If CapitalizationFont.FontItalic Then CapitalizationFont.FontStyle = CapitalizationFont.FontStyle + FontStyle.Italic
                If CapitalizationFont.FontStrikethru Then CapitalizationFont.FontStyle = CapitalizationFont.FontStyle + FontStyle.Strikeout
                Dim tCapitalizationFont As Font

                tCapitalizationFont = New Font(CapitalizationFont.FontName, CapitalizationFont.FontSize, CType(CapitalizationFont.FontStyle, FontStyle), GraphicsUnit.Point)
                '中文大寫
                LabCapitalization.Font = tCapitalizationFont
                LabCapitalization.Refresh()
                If Val(TextCapitalizationLeft.Text) <> 0 Then
                    LabCapitalization.Left = Val(TextCapitalizationLeft.Text) / 20 * 56.7
                End If

                If Val(TextCapitalizationTop.Text) <> 0 Then
                    LabCapitalization.Top = Val(TextCapitalizationTop.Text) / 20 * 56.7
                End If
            ' The three date labels share one font, built only from the Year name, size and style
            ' boxes; each label keeps its own left and top.
            Case "LabYear", "LabMonth", "LabDay"
                If Val(TextYearFontSize.Text) < 4 Then
                    TextYearFontSize.Text = 4
                End If
                YearFont.FontName = TextYearFontName.Text
                YearFont.FontSize = Val(TextYearFontSize.Text)
                YearFont.FontStyle = Val(TextYearFontBold.Text)
                If YearFont.FontStyle < 0 Then YearFont.FontStyle = FontStyle.Regular
                If YearFont.FontBold Then YearFont.FontStyle = YearFont.FontStyle + FontStyle.Bold
                If YearFont.FontItalic Then YearFont.FontStyle = YearFont.FontStyle + FontStyle.Italic
                If YearFont.FontStrikethru Then YearFont.FontStyle = YearFont.FontStyle + FontStyle.Strikeout
                Dim tYearFont As Font

                tYearFont = New Font(YearFont.FontName, YearFont.FontSize, CType(YearFont.FontStyle, FontStyle), GraphicsUnit.Point)
                '日期
                LabYear.Font = tYearFont
                LabYear.Refresh()
                If Val(TextYearLeft.Text) <> 0 Then
                    LabYear.Left = Val(TextYearLeft.Text) / 20 * 56.7
                End If

                If Val(TextYearTop.Text) <> 0 Then
                    LabYear.Top = Val(TextYearTop.Text) / 20 * 56.7
                End If

                ' Month and Day get the same Font object as Year, so all three always show the
                ' same typeface.
                LabMonth.Font = tYearFont
                LabMonth.Refresh()
                If Val(TextMonthLeft.Text) <> 0 Then
                    LabMonth.Left = Val(TextMonthLeft.Text) / 20 * 56.7
                End If

                If Val(TextMonthTop.Text) <> 0 Then
                    LabMonth.Top = Val(TextMonthTop.Text) / 20 * 56.7
                End If

                LabDay.Font = tYearFont
                LabDay.Refresh()
                If Val(TextDayLeft.Text) <> 0 Then
                    LabDay.Left = Val(TextDayLeft.Text) / 20 * 56.7
                End If

                If Val(TextDayTop.Text) <> 0 Then
                    LabDay.Top = Val(TextDayTop.Text) / 20 * 56.7
                End If

        End Select
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If Not beEdit And Not beAddNew Then Exit Sub

        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            LabCapitalization.Font = FontDialog1.Font
            TextCapitalizationFontName.Text = FontDialog1.Font.Name
            TextCapitalizationFontSize.Text = FontDialog1.Font.Size
            ' The amount-in-words label is set from the dialog in the same way as the title; the
            ' text writes then redraw it through 設定讀取字型.
            TextCapitalizationFontBold.Text = FontDialog1.Font.Style

        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If Not beEdit And Not beAddNew Then Exit Sub

        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            LabAmount.Font = FontDialog1.Font
            TextAmountFontName.Text = FontDialog1.Font.Name
            TextAmountFontSize.Text = FontDialog1.Font.Size
            TextAmountFontBold.Text = FontDialog1.Font.Style

        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If Not beEdit And Not beAddNew Then Exit Sub

        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' One dialog result sets all three date labels, and the Year boxes record it for the
            ' shared date font.
            LabYear.Font = FontDialog1.Font
            LabMonth.Font = FontDialog1.Font
            LabDay.Font = FontDialog1.Font
            TextYearFontName.Text = FontDialog1.Font.Name
            TextYearFontSize.Text = FontDialog1.Font.Size
            TextYearFontBold.Text = FontDialog1.Font.Style

        End If
    End Sub

    Private Sub TextTitleFontSize_TextChanged(sender As Object, e As EventArgs) Handles TextTitleFontSize.TextChanged

    End Sub

    Private Sub TextYearFontBold_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextYearFontSize.KeyPress, TextYearFontName.KeyPress, TextYearFontBold.KeyPress
        If Not beEdit And Not beAddNew Then
            e.KeyChar = Nothing
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' All three calls reach the same date branch, so each of them rebuilds year, month and day.
    ''' </summary>
    Private Sub TextYearFontName_TextChanged(sender As Object, e As EventArgs) Handles TextYearFontSize.TextChanged, TextYearFontName.TextChanged, TextYearFontBold.TextChanged
        設定讀取字型("LabYear")
        設定讀取字型("LabMonth")
        設定讀取字型("LabDay")
    End Sub

    Private Sub TextCapitalizationFontName_TextChanged(sender As Object, e As EventArgs) Handles TextCapitalizationFontSize.TextChanged, TextCapitalizationFontName.TextChanged, TextCapitalizationFontBold.TextChanged
        設定讀取字型("LabCapitalization")
    End Sub

    Private Sub LabCapitalization_Click(sender As Object, e As EventArgs) Handles LabCapitalization.Click

    End Sub

    Private Sub TextAmountFontName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextAmountFontSize.KeyPress, TextAmountFontName.KeyPress, TextAmountFontBold.KeyPress
        If Not beEdit And Not beAddNew Then
            e.KeyChar = Nothing
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' Besides the amount font name, size and style, a change to TextCapitalizationFontBold or to
    ''' LabAmount's own text also redraws the amount label.
    ''' </summary>
    Private Sub TextAmountFontName_TextChanged(sender As Object, e As EventArgs) Handles TextAmountFontName.TextChanged, TextCapitalizationFontBold.TextChanged, LabAmount.TextChanged, TextAmountFontSize.TextChanged, TextAmountFontBold.TextChanged
        設定讀取字型("LabAmount")

    End Sub

    Private Sub TextTitleTop_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ValueLabel11_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub picSrc2_Click(sender As Object, e As EventArgs) Handles picSrc2.Click

    End Sub

    ''' <summary>
    ''' The title's left and top fields both redraw it; TextTitleLeft_ValueChanged below also
    ''' handles the left field but does nothing.
    ''' </summary>
    Private Sub TextTitleTop_ValueChanged(sender As Object, e As EventArgs) Handles TextTitleTop.ValueChanged, TextTitleLeft.ValueChanged
        設定讀取字型("LabTitle")
    End Sub

    Private Sub LabMonth_Click(sender As Object, e As EventArgs) Handles LabMonth.Click

    End Sub

    Private Sub TextTitleLeft_ValueChanged(sender As Object, e As EventArgs) Handles TextTitleLeft.ValueChanged

    End Sub

    Private Sub LabTitle_Click(sender As Object, e As EventArgs) Handles LabTitle.Click

    End Sub

    Private Sub TextBank_TextChanged(sender As Object, e As EventArgs) Handles TextBank.TextChanged

    End Sub

    ''' <summary>
    ''' Either paper offset field moves the preview picture at once, with no edit-mode check.
    ''' </summary>
    Private Sub TextPaper_Left_ValueChanged(sender As Object, e As EventArgs) Handles TextPaper_Left.ValueChanged, TextPaper_Top.ValueChanged
        紙張位置()
    End Sub

    Private Sub TextCapitalizationTop_ValueChanged(sender As Object, e As EventArgs) Handles TextCapitalizationLeft.ValueChanged, TextCapitalizationTop.ValueChanged
        設定讀取字型("LabCapitalization")
    End Sub

    Private Sub TextAmountTop_ValueChanged(sender As Object, e As EventArgs) Handles TextAmountLeft.ValueChanged, TextAmountTop.ValueChanged
        設定讀取字型("LabAmount")
    End Sub

    ''' <summary>
    ''' Any of the six date place fields redraws all three date labels, since they share one branch
    ''' of 設定讀取字型.
    ''' </summary>
    Private Sub TextYearTop_ValueChanged(sender As Object, e As EventArgs) Handles TextDayTop.ValueChanged, TextMonthLeft.ValueChanged, TextMonthTop.ValueChanged, TextYearLeft.ValueChanged, TextYearTop.ValueChanged, TextDayLeft.ValueChanged
        設定讀取字型("LabYear")
    End Sub

    ''' <summary>
    ''' The button and a change of sort choice both call 重新整理.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        重新整理()
    End Sub

    Private Sub CombSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CombSort.SelectedIndexChanged
        重新整理()
    End Sub

    ''' <summary>
    ''' 讀圖: a picture (such as a scanned invoice) is shown in the preview, fitted into it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dlg As New OpenFileDialog
        ' The first filter entry lists common picture types; the second accepts any file.
        dlg.Filter = "圖片|*.bmp;*.jpg;*.jpeg;*.gif;*.png|*.*|*.*"
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            picSrc2.Image = Image.FromFile(dlg.FileName)
            ' The flag is set before PhotoAdjustment is called, so that call sees that a picture
            ' now exists.
            mblnPhotoExist = True
            PhotoAdjustment(picDst2, picSrc2, imgView2, mblnPhotoExist)
        End If
    End Sub

    ''' <summary>
    ''' 刪圖: the picture is dropped from the preview.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Clearing the image and the flag together lets PhotoAdjustment update the preview for the
        ' empty state.
        picSrc2.Image = Nothing
        mblnPhotoExist = False
        PhotoAdjustment(picDst2, picSrc2, imgView2, mblnPhotoExist)
    End Sub
End Class
