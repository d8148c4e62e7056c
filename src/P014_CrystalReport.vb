Imports CrystalDecisions.CrystalReports.Engine

'The general ledger (F007 through Frm_DeliveryReport2.列印分類帳1): company name, the range searched
'(FindText) and the account (AccNo1) over the ledger lines.
'The report holds the objects and sections its callers name.
Public Class P014_CrystalReport
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"), New TextObject("FindText"), New TextObject("AccNo1"))
    End Sub
End Class
