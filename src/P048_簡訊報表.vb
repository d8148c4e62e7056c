Imports CrystalDecisions.CrystalReports.Engine

'The text-message report (F107): the company name and the sender and date range (Text8) over the messages.
'The report holds the objects and sections its callers name.
Public Class P048_簡訊報表
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("CompanyText"), New TextObject("Text8"))
    End Sub
End Class
