Imports CrystalDecisions.CrystalReports.Engine

'The 401 invoice form (F041): the invoice fields placed by the stored print layout, the tax-kind
'ticks (Text1 to Text3), the amount in words one digit a box (Sum1 ones to Sum9 hundred-millions),
'and the page (Section2) and bottom (Section5) heights.
'The report holds the objects and sections its callers name.
Public Class P038_401電子發票
    Inherits ReportClass

    Public Sub New()
        Holds(New FieldObject("InvoiceNo1"), New FieldObject("CustomerName1"), _
              New FieldObject("AddressC1"), New FieldObject("CompanyNo1"), _
              New FieldObject("InvoiceDate1"), New FieldObject("IMonth1"), New FieldObject("IDay1"), _
              New FieldObject("ProductName1"), New FieldObject("Quantity1"), _
              New FieldObject("UnitPrice1"), New FieldObject("Unit1"), New FieldObject("Amount1"), _
              New FieldObject("SubTotal1"), New FieldObject("TaxAmount1"), New FieldObject("SumTotal1"), _
              New TextObject("Text1"), New TextObject("Text2"), New TextObject("Text3"), _
              New TextObject("Sum1"), New TextObject("Sum2"), New TextObject("Sum3"), _
              New TextObject("Sum4"), New TextObject("Sum5"), New TextObject("Sum6"), _
              New TextObject("Sum7"), New TextObject("Sum8"), New TextObject("Sum9"), _
              New Section("Section2"), New Section("Section5"))
    End Sub
End Class
