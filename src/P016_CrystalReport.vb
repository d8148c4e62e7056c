Imports CrystalDecisions.CrystalReports.Engine

'The income statement (F008 through Frm_DeliveryReport2.列印損益表1): company name, the range
'(FindText) and AccNo1 over the statement lines.
'The report holds the objects and sections its callers name.
Public Class P016_CrystalReport
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"), New TextObject("FindText"), New TextObject("AccNo1"))
    End Sub
End Class
