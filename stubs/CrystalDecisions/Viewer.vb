'Stands in for Crystal Reports' viewer control (CrystalDecisions.Windows.Forms.CrystalReportViewer).
'It shows the report plainly: one line for each text object (name and text) over a grid holding
'the rows of the table the report was given.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl
        Private Source As Object
        Private ReadOnly TextList As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Private ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New()
            Controls.Add(Grid)
            Controls.Add(TextList)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        ''' <summary>The report to show (a ReportDocument).</summary>
        Public Property ReportSource As Object
            Get
                Return Source
            End Get
            Set(value As Object)
                Source = value
                Dim report = TryCast(value, ReportDocument)
                Dim lines As New List(Of String)
                If report IsNot Nothing Then
                    For Each o In report.ReportDefinition.ReportObjects.OfType(Of TextObject)()
                        lines.Add(o.Name & ": " & o.Text)
                    Next
                End If
                TextList.Text = String.Join(Environment.NewLine, lines)
                Grid.DataSource = If(report Is Nothing, Nothing, report.DataSource)
            End Set
        End Property
    End Class
End Namespace
