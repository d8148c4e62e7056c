Imports CrystalDecisions.CrystalReports.Engine

'The bonus query (F012): the company name and the employee and month range (Text10) over the bonuses.
'The report holds the objects and sections its callers name.
Public Class P017_CrystalReport1
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"), New TextObject("Text10"))
    End Sub
End Class
