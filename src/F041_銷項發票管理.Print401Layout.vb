' Moves the fields of an invoice Crystal Report to positions stored in the database. The one
' function reads every row of the joined print-setting main and detail tables. For each row it
' picks the report object named by that row's ItemName and sets its Left and Top to the stored
' coordinates times a fixed ratio. Each row also resets the heights of two report sections. All
' changes are made on the passed report object, which is late-bound, so a wrong member or object
' name only fails at run time.
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class F041_銷項發票管理
    Inherits System.Windows.Forms.Form

#Region "設定401發票列印位置"
    ''' <summary>
    ''' The result is the query text, not a status or count; the layout itself is applied to oRpt.
    ''' </summary>
    Private Function 設定401發票列印位置(ByRef oRpt As Object) As String
        ' Stored coordinates are multiplied by this, so an I_Left of "10" puts an object at Left
        ' 380, and "12.5" gives 475.
        Dim ratio As Single = 38 '放大尺寸比例
        Dim Conn As Object = Nothing
        Dim sSQL401 As String
        ' With no WHERE or ORDER BY, rows of every print setting are read, and when two rows share
        ' an ItemName the one the database returns later decides the position.
        sSQL401 = " SELECT     D033_InvoicePrintSet_Main.*, D033_InvoicePrintSet_Details.* " & _
                   "FROM  D033_InvoicePrintSet_Main INNER JOIN  " & _
                   "D033_InvoicePrintSet_Details ON D033_InvoicePrintSet_Main.InvoicePrintSettNo = D033_InvoicePrintSet_Details.InvoicePrintSettNo"
        ' Conn is filled by this call and closed after the reader, so it must stay open for the
        ' whole loop.
        Dim o401 As Object = 資料庫操作.SA000_設定連線(sSQL401, Conn)
        ' Field objects are set through obj and text objects through obj_F, so each name used in a
        ' case must be an object of the matching kind in the report, or the assignment fails.
        Dim obj As CrystalDecisions.CrystalReports.Engine.FieldObject
        Dim obj_F As CrystalDecisions.CrystalReports.Engine.TextObject
        ' An empty result leaves every object and both sections as designed in the report file.
        While o401.READ
            '發票號碼
            Select Case o401("ItemName")
                Case "發票號碼"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("InvoiceNo1")
                    ' Val takes the leading number of the column text and gives 0 for text with no
                    ' number, so a blank coordinate moves the object to position 0.
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "買受人"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("CustomerName1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "地址"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("AddressC1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "統一編號"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("CompanyNo1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "年"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("InvoiceDate1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "月"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("IMonth1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "日"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("IDay1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "品名"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("ProductName1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "數量"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("Quantity1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "單價"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("UnitPrice1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "單位"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("Unit1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "金額"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("Amount1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "應稅"
                    ' The three tax-type items are text objects Text1 to Text3, so they go through
                    ' obj_F rather than obj.
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("Text1")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "零稅率"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("Text2")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "免稅"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("Text3")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "合計"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("SubTotal1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "稅額"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("TaxAmount1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "總計"
                    obj = oRpt.ReportDefinition.ReportObjects.Item("SumTotal1")
                    obj.Left = Val(o401("I_Left")) * ratio
                    obj.Top = Val(o401("I_top")) * ratio
                Case "個"
                    ' SUM1 to SUM9 take the place-value items in order from 個 up to 億, all as text
                    ' objects.
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM1")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "拾"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM2")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "佰"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM3")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "仟"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM4")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "萬"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM5")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "拾萬"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM6")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "佰萬"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM7")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "仟萬"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM8")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
                Case "億"
                    obj_F = oRpt.ReportDefinition.ReportObjects.Item("SUM9")
                    obj_F.Left = Val(o401("I_Left")) * ratio
                    obj_F.Top = Val(o401("I_top")) * ratio
            End Select
            ' Runs on every row, so the heights left at the end come from the last row read.
            Dim obj_New As Section
            obj_New = oRpt.ReportDefinition.Sections("Section2")
            ' Section2 always gets the fixed height 1520, unscaled by ratio.
            obj_New.Height = 1520
            obj_New = oRpt.ReportDefinition.Sections("Section5")
            ' BlowHeight is scaled like the coordinates, so "20" gives a Section5 height of 760.
            obj_New.Height = Val(o401("BlowHeight")) * ratio
        End While
        ' The reader is closed before Conn.
        o401.close()
        Conn.close()
        ' The caller gets back only the query string that was run.
        Return sSQL401
    End Function
#End Region
End Class
