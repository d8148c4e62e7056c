' Shared helpers for forms and data: styling tool tips, sizing a form to the screen, filling combo
' boxes from installed fonts or a table column, reading system options, checking and splitting
' invoice numbers, and spotting a finished line in a memo box. Database reads choose SQL Server or
' a Jet OLE DB file by the global SqlVerFlag and connect with PrivomexSourceString, either
' directly or through SA000_設定連線.
Imports System.Drawing.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.OleDb
Module 公用程序
    Public Sub 工具提示樣式(ByVal ToolTips As ToolTip)
        With ToolTips
            .IsBalloon = True
            .BackColor = Color.FromArgb(255, 233, 233, 182)
            .ForeColor = Color.Blue
            .ToolTipIcon = ToolTipIcon.Info
            .UseAnimation = True
            .UseFading = True
        End With
    End Sub

    ''' <summary>
    ''' Screens larger than 1024x768 in either dimension get a fixed 1000x748 window centred on the
    ''' screen, and other screens get a maximised form. For a 1920x1080 screen, Left = (1920-1000)/2
    ''' = 460 and Top = (1080-748)/2 = 166.
    ''' </summary>
    Public Sub FromSize(ByVal F As Form)
        Dim ScreenW As Object = Screen.PrimaryScreen.Bounds.Width
        Dim ScreenH As Object = Screen.PrimaryScreen.Bounds.Height
        If ScreenH > 768 Or ScreenW > 1024 Then
            F.WindowState = FormWindowState.Normal
            F.Width = 1000
            F.Height = 748
            F.Left = (ScreenW - F.Width) / 2
            F.Top = (ScreenH - F.Height) / 2
        Else
            F.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Appends every installed font family name without clearing the combo box, so repeated calls
    ''' add the names again.
    ''' </summary>
    Public Sub GetFontList(ByVal combo As ComboBox)
        Dim ifc As InstalledFontCollection
        ifc = New InstalledFontCollection
        Dim ff() As FontFamily

        ff = ifc.Families
        For i As Integer = 0 To ff.Length - 1
            combo.Items.Add(ff(i).Name)
        Next
    End Sub

    ''' <summary>
    ''' Returns the 值 column of a 系統選項設定 row whose 名稱 equals fname, or Fdef when no row matches.
    ''' Single quotes in fname are doubled so the name stays one SQL string literal.
    ''' </summary>
    Public Function 取得系統選項設定(ByVal fname As String, ByVal Fdef As String) As String
        Dim Asking As String = "SELECT TOP 1 值 FROM 系統選項設定  WHERE 名稱='" & Replace(fname, "'", "''") & "'"
        Dim da As Object = Nothing
        Dim conn As Object = Nothing
        Dim row As String

        Try
            da = SA000_設定連線(Asking, conn)
            If da.read Then
                row = da("值").ToString
            Else
                row = Fdef
            End If

            da = Nothing
            conn = Nothing

            取得系統選項設定 = row

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Accepts two letters followed by eight digits after upper-casing, so "ab12345678" passes. An
    ''' empty string returns False without a message.
    ''' </summary>
    Public Function 發票編碼檢查(ByVal FT As String) As Boolean
        Dim I As Integer
        Dim tid As String

        If FT = "" Then Exit Function
        FT = UCase(FT)
        If Len(FT) < 8 Or Len(FT) > 10 Then
            MsgBox("發票必須為 10 碼。")
            Return False
        End If

        FT = Trim(FT)
        For I = 1 To 2
            tid = Mid(FT, I, 1)
            If tid < "A" Or tid > "Z" Then
                MsgBox("發票字軌必須是英文字")
                Return False
            End If
        Next

        ' Positions 3 to 10 are always checked, and Mid returns "" past the end, which sorts below
        ' "0". So 8- or 9-character input that passed the length test still fails here.
        For I = 3 To 10
            tid = Mid(FT, I, 1)
            If tid < "0" Or tid > "9" Then
                MsgBox("發票流水號3-10碼必須是數字")
                Return False
            End If
        Next

        Return True

    End Function


    ''' <summary>
    ''' Splits FT at its first digit: "AB123" gives En = "AB" and NU = "123", and "123" gives En =
    ''' "". If FT is empty or has no digit, En and NU keep the caller's values.
    ''' </summary>
    Public Sub 分離英數字(ByVal FT As String, ByRef En As String, ByRef NU As String)
        Dim I As Integer
        Dim tid As String
        If FT = "" Then Exit Sub

        For I = 1 To Len(FT)
            tid = Mid(FT, I, 1)
            If tid >= "0" And tid <= "9" Then
                If I > 1 Then
                    En = Left(FT, I - 1)
                    NU = Microsoft.VisualBasic.Right(FT, Len(FT) - (I - 1))
                Else
                    En = ""
                    NU = FT
                End If
                Exit For
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Table and field names are pasted into the SQL text as given, so they must be valid
    ''' identifiers. Values that NoNull turns into "" are not added.
    ''' </summary>
    Public Sub 載入單一欄位清單(ByVal Combox As ComboBox, ByVal TabName As String, ByVal FieldName As String)
        Combox.Items.Clear()

        Dim Asking As String = "Select Distinct " & FieldName & " From " & TabName & " Order By " & FieldName

        Try

            If SqlVerFlag = True Then
                Using Conn As New SqlConnection(PrivomexSourceString)
                    Conn.Open()

                    Dim MyCommand As New SqlClient.SqlCommand(Asking, Conn)
                    MyCommand.ExecuteNonQuery()

                    Dim dr As SqlClient.SqlDataReader = MyCommand.ExecuteReader()

                    While dr.Read = True
                        If NoNull(dr.Item(FieldName)) <> "" Then
                            Combox.Items.Add(NoNull(dr.Item(FieldName)))
                        End If
                    End While
                    Conn.Close()
                    dr = Nothing
                End Using
            Else 'LoadBase是屬於Access資料庫
                Dim builder As New OleDb.OleDbConnectionStringBuilder
                builder.Provider = "Microsoft.Jet.OLEDB.4.0"
                builder.DataSource = PrivomexSourceString
                Using Conn As New OleDbConnection(builder.ConnectionString)
                    Conn.Open()

                    Dim MyCommand As New OleDbCommand(Asking, Conn)
                    Dim dr As OleDb.OleDbDataReader = MyCommand.ExecuteReader

                    While dr.Read = True
                        If NoNull(dr.Item(FieldName)) <> "" Then
                            Combox.Items.Add(NoNull(dr.Item(FieldName)))
                        End If
                    End While
                    Conn.Close()
                    dr = Nothing
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the text is not blank, ends with vbCrLf, and ScrStar (0 meaning the
    ''' text's end) lies past the trimmed text before that break. For "abc" &amp; vbCrLf with
    ''' ScrStar 0: length 5, SubStr trims to 3 characters, 5 &gt; 3, and one character follows the
    ''' last CR, so the result is True.
    ''' </summary>
    Public Function MemoFieldEnter(ByRef AText As TextBox, ScrStar As Int32) As Boolean
        Dim SubStr As String = ""

        With AText
            If InStrRev(.Text, vbCrLf) = 0 Or Trim(.Text) = "" Then
                Return False
            Else
                If Microsoft.VisualBasic.Right(.Text, 2) = vbCrLf Then SubStr = Microsoft.VisualBasic.Left(.Text, Len(.Text) - 1)
            End If

            If ScrStar = 0 Then ScrStar = Len(.Text)

            If ScrStar <= Len(SubStr.Trim) Then Return False


            If Len(Microsoft.VisualBasic.Right(AText.Text, Len(AText.Text) - InStrRev(AText.Text, vbCrLf))) <> 1 Then
                Return False
            End If


            Return True
        End With


    End Function

End Module
