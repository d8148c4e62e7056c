' Fits a picture into a panel and reports file sizes. PhotoAdjustment copies the image from a
' source picture box to a view picture box, sizes and centres the view inside the panel, and hides
' the source. FileSize converts a file's byte length to the requested unit.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb

Module M002_圖片處理

    Public Sub PhotoAdjustment(ByVal picDst2 As Panel, ByVal picSrc2 As PictureBox, ByVal imgView2 As PictureBox, ByVal mblnPhotoExist As Boolean)
        ' 將附加圖片大小約束在 picDst 中
        Dim rateW As Double '寬度的縮放率
        Dim rateH As Double '高度的縮放率
        Dim rate As Double '縮放率
        Dim realwidth As Long '新寬度
        Dim realheight As Long '新高度

        ' When no photo exists, both picture boxes are hidden and nothing is resized.
        If (mblnPhotoExist) Then
            With picDst2
                imgView2.Image = picSrc2.Image
            End With
            With picDst2
                imgView2.Visible = False
            End With
        Else
            imgView2.Visible = False
            With picSrc2
                picSrc2.Visible = False
            End With
            Exit Sub
        End If

        ' Sizes come from the source control's Width and Height, not the image's pixels. A source
        ' smaller than the panel in both dimensions makes the view fill the panel at offset 1,1.
        If (picSrc2.Width < picDst2.Width) And (picSrc2.Height < picDst2.Height) Then
            With imgView2
                .Height = picDst2.Height
                .Width = picDst2.Width
                .Left = 0 + (picDst2.Width - .Width) / 2 + 1
                .Top = 0 + (picDst2.Height - .Height) / 2 + 1
            End With
            imgView2.Visible = True
            imgView2.Image = picSrc2.Image
            picSrc2.Visible = False
            Exit Sub
        End If

        rateW = picDst2.Width / picSrc2.Width  '取得寬度的縮放率
        rateH = picDst2.Height / picSrc2.Height '取得高度的縮放率

        ' The smaller ratio keeps the aspect ratio. A 400x300 panel and an 800x400 source give
        ' rate 0.5, so the view is 394x194 after the 6-pixel margin, at Left 3 and Top 53.
        If (rateW < rateH) Then
            rate = rateW
        Else
            rate = rateH
        End If
        realwidth = picSrc2.Width * rate
        realheight = picSrc2.Height * rate

        With imgView2
            .Height = realheight - 6
            .Width = realwidth - 6
            .Left = (picDst2.Width - .Width) / 2 + 0
            .Top = (picDst2.Height - .Height) / 2 + 0
        End With
        imgView2.Visible = True
        imgView2.Image = picSrc2.Image
        picSrc2.Visible = False


    End Sub

    Public Function FileSize(ByVal Path As String, ByVal Units As String) As Long
        Try
            Dim FileLen As Long
            FileLen = Microsoft.VisualBasic.FileLen(Path)

            If FileLen < 0 Then
                MsgBox("檔案大小太大，溢位。請勿超過2GB。", MsgBoxStyle.Critical, "FileSize函數溢位")
            End If

            ' Units are case-insensitive, and CLng rounds halves to even, so 1536 bytes in "KB"
            ' gives 2. Unknown units return bytes, and an error shows a message and returns 0.
            Select Case UCase(Units)
                Case "K", "KB"
                    FileSize = CLng(FileLen / 1024)
                Case "M", "MB"
                    FileSize = CLng(FileLen / 1024 / 1024)
                Case "G", "GB"
                    FileSize = CLng(FileLen / 1024 / 1024 / 1024)
                Case Else
                    FileSize = FileLen
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function


End Module
