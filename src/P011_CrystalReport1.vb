Imports CrystalDecisions.CrystalReports.Engine

'The bonus list (F011A/F011 print): the company name over the bonus lines.
'The report holds the objects and sections its callers name.
Public Class P011_CrystalReport1
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"))
    End Sub
End Class
