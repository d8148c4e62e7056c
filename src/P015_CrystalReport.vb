Imports CrystalDecisions.CrystalReports.Engine

'The journal (Frm_DeliveryReport2.列印日記帳): the company name over the voucher lines of a date range.
'The report holds the objects and sections its callers name.
Public Class P015_CrystalReport
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"))
    End Sub
End Class
