Imports CrystalDecisions.CrystalReports.Engine

'The purchase order (Frm_DeliveryReport2.列印採購單): the company name over the order lines.
'The report holds the objects and sections its callers name.
Public Class P012_CrystalReport
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"))
    End Sub
End Class
