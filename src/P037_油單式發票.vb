Imports CrystalDecisions.CrystalReports.Engine

'The pre-printed invoice form (F041): the seller's name, address, telephone and tax number; the
'top (Section1) and bottom (Section5) margins are set from the options.
'The report holds the objects and sections its callers name.
Public Class P037_油單式發票
    Inherits ReportClass

    Public Sub New()
        Holds(New TextObject("txtCompanyName"), New TextObject("txtCompanyAddress"), _
              New TextObject("txtTEL"), New TextObject("txtCompanyNo"), New Section("Section1"), _
              New Section("Section5"))
    End Sub
End Class
