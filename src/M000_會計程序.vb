' Converts a single digit to the formal Chinese numeral used when writing amounts, for example 3
' to 參.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.Data.OleDb

Module 會計程序
    Public Function 金額大寫單字(ByVal FT As Integer) As String
        '🔹 單字 轉換

        Select Case FT
            Case 0
                Return ("零")
            Case 1
                Return ("壹")
            Case 2
                Return ("貳")
            Case 3
                Return ("參")
            Case 4
                Return ("肆")
            Case 5
                Return ("伍")
            Case 6
                Return ("陸")
            Case 7
                Return ("柒")
            Case 8
                Return ("捌")
            Case 9
                Return ("玖")
            ' Values outside 0 to 9, including negative numbers and multi-digit amounts, return
            ' "??" instead of raising an error.
            Case Else
                Return ("??")
        End Select
    End Function
End Module
