' Handles the line-item grid and invoice totals for a sales-invoice form, active only while the
' form is in add or edit mode (beAddnew or beEdit). 計算合計 sums the grid's Amount column into the
' subtotal, tax and total boxes and runs again whenever the tax type changes. Entering a Unit or
' DeliveryType cell shows ComboBox5 over that cell; its selection is written back into the current
' cell, and it hides on any key press or loss of focus. Other handlers reload the list or open
' print-setup dialogs.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

    Sub 計算合計()
        ' An empty grid leaves all three total boxes as they were rather than zeroing them.
        If DGDetails.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim SubTotal As Decimal
        SubTotal = 0
        For I% = 0 To DGDetails.Rows.Count - 1
            ' NoNull plus Val makes a blank or non-numeric Amount count as 0; for example, amounts
            ' 100 and 250.5 give a subtotal of 350.5.
            SubTotal = SubTotal + Val(NoNull(DGDetails.Rows(I).Cells("Amount").Value))
        Next
        TxtSubTotal.Text = SubTotal

        Select Case TxtTaxType.Text
            ' Both character forms of the zero-rate and exempt labels are listed so either
            ' spelling of the tax type gives zero tax.
            Case "零稅率", "免稅", "零税率", "免税"
                TxtTaxAmount.Text = 0
            Case Else
                ' Tax is the subtotal read back from its text box, times Fus, passed through
                ' RoundA(…, 0, 0).
                TxtTaxAmount.Text = RoundA(Val(TxtSubTotal.Text) * Fus, 0, 0)

        End Select

        ' For a subtotal of 350.5 under 免稅, tax is 0 and the total is 350.5.
        TxtSumTotal.Text = SubTotal + Val(TxtTaxAmount.Text)
    End Sub


    Private Sub TxtTaxType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTaxType.TextChanged
        ' Recalculates only while adding or editing, so loading a saved record does not overwrite
        ' its stored totals.
        If beAddnew = False And beEdit = False Then
            Exit Sub
        Else
            計算合計()
        End If
    End Sub


    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub DGDetails_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellEnter
        If beAddnew = False And beEdit = False Then
            Exit Sub
        End If
        ' Mono's grid loses a line typed into its new-row line: entering that line adds a line to the table instead.
        If DGDetails.Rows(e.RowIndex).IsNewRow Then
            ' Adding rows is switched off around the table insert and then back on, and the cursor
            ' is put back at the same row and column index.
            DGDetails.AllowUserToAddRows = False
            Ds.Tables("Details").Rows.Add()
            DGDetails.AllowUserToAddRows = True
            DGDetails.CurrentCell = DGDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Exit Sub
        End If
        ' Only Unit and DeliveryType cells get the overlay combo; any other column returns here.
        Select Case DGDetails.Columns(e.ColumnIndex).Name.Trim
            Case "Unit", "DeliveryType"
            Case Else
                Exit Sub
        End Select

        Select Case DGDetails.Columns(e.ColumnIndex).Name.Trim
            Case "Unit"
                ReadUnit(ComboBox5)
            Case "DeliveryType"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add(My.Resources.產品)
                ComboBox5.Items.Add(My.Resources.費用)
        End Select


        ' Places the combo at the cell's display rectangle, offset by the grid's own position, 20
        ' pixels wider than the column, and prefilled with the cell's current text.
        With ComboBox5
            Cell_X = DGDetails.GetCellDisplayRectangle(DGDetails.CurrentCell.ColumnIndex, DGDetails.CurrentRow.Index, False).X
            Cell_Y = DGDetails.GetCellDisplayRectangle(DGDetails.CurrentCell.ColumnIndex, DGDetails.CurrentCell.RowIndex, False).Y
            .Top = DGDetails.Top + Cell_Y
            .Left = DGDetails.Left + Cell_X
            .Width = DGDetails.Columns(e.ColumnIndex).Width + 20
            .Text = NoNull(DGDetails.Rows(DGDetails.CurrentRow.Index).Cells(e.ColumnIndex).Value)
            .Visible = True
            ' Pending messages are processed so the combo is shown before Focus is called; any
            ' exception from Focus is swallowed.
            Application.DoEvents()
            Try
                .Focus()
            Catch ex As Exception
            End Try
        End With
    End Sub



    Private Sub ComboBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox5.KeyDown

        If beEdit = False And beAddnew = False Then Exit Sub

        ' Any key hides the combo; Enter on a Unit cell then selects the same row's UnitPrice
        ' cell.
        ComboBox5.Visible = False
        If e.KeyCode = Keys.Enter Then
            Select Case DGDetails.Columns(DGDetails.CurrentCell.ColumnIndex).Name
                Case "Unit"

                    DGDetails.Rows(DGDetails.CurrentRow.Index).Cells("UnitPrice").Selected = True
            End Select
        End If
    End Sub

    Private Sub ComboBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.LostFocus
        With sender
            .visible = False
        End With
        Application.DoEvents()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
    End Sub


    Private Sub ComboBox5_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedValueChanged
        ' Copies the combo's text into whichever grid cell is current when the selection changes.
        DGDetails.Rows(DGDetails.CurrentRow.Index).Cells(DGDetails.CurrentCell.ColumnIndex).Value = sender.text
    End Sub


    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Reloads the list through S001_Load載入清單.
        S001_Load載入清單()
    End Sub


    Private Sub ToolStripComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.Click

    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.ButtonClick

    End Sub

    Private Sub 電子發票列印設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 電子發票列印設定ToolStripMenuItem.Click
        ' Opens the print-settings form as a modal dialog.
        F081_油單式發票列印設定.ShowDialog()
    End Sub

    Private Sub 發票列印設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 發票列印設定ToolStripMenuItem.Click
        F127_電子發票列印設定.ShowDialog()
    End Sub

    Private Sub DGDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGDetails.CellContentClick

    End Sub

End Class
