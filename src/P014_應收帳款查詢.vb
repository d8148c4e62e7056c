Imports CrystalDecisions.CrystalReports.Engine

'The receivables report (F083): company name, month range (Text23) and the ISO form number
'(txtIsoNumber) over the receivable lines.
'The report holds the objects and sections its callers name.
Public Class P014_應收帳款查詢
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"), New TextObject("Text23"), New TextObject("txtIsoNumber"))
    End Sub
End Class
