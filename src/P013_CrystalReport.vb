Imports CrystalDecisions.CrystalReports.Engine

'The voucher (Frm_DeliveryReport2.列印傳票): the company name over the lines of one voucher.
'The report holds the objects and sections its callers name.
Public Class P013_CrystalReport
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"))
    End Sub
End Class
