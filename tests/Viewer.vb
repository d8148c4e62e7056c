Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Test helper: what the report viewer (Frm_DeliveryReport2) was given when a print opened it.
''' </summary>
Public Module Viewer
    ''' <summary>Runs the print; closes the viewer once it is shown and gives the report it held (Nothing when it did not open).</summary>
    Public Function Capture(print As Action) As ReportDocument
        Dim seen As ReportDocument = Nothing
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim v = Application.OpenForms.OfType(Of GarnoNor.Frm_DeliveryReport2)().FirstOrDefault()
                                   If v IsNot Nothing AndAlso v.Visible Then seen = v.CrystalReportViewer1.ReportSource : v.Close()
                               End Sub
            t.Start()
            print()
        End Using
        Return seen
    End Function

    Public Function Text(report As ReportDocument, name As String) As String
        Return CType(report.ReportDefinition.ReportObjects(name), TextObject).Text
    End Function

    ''' <summary>A column of the report's rows, DBNull as Nothing.</summary>
    Public Function Column(report As ReportDocument, name As String) As Object()
        Return report.DataSource.Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r(name)), Nothing, r(name))).ToArray()
    End Function
End Module
