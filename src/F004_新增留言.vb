' Lets the user pick recipients and send one typed message to each of them. Choosing a department
' fills the left list (lstAll); the add and remove buttons move names between it and the right
' list (lstSelected), and Button5 (send) is enabled only while the right list has names. Reloading
' a department keeps names already on the right out of the left list. 發送 checks the recipients and
' text, then runs one INSERT per recipient into D024_Immediate_Communication.
#Region "命名空間..."
Imports GarnoNor.M001_StarModule
#End Region
Public Class F004_新增留言
#Region "程式開始執行"
    ''' <summary>
    ''' The department list is filled first because the employee load reads ComboBox1.Text.
    ''' </summary>
    Private Sub F004_新增留言_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        M001_StarModule.載入部門清單(ComboBox1)
        M001_StarModule.載入員工資料(lstAll, ComboBox1.Text)
    End Sub
#End Region

#Region "按下comboBox1准備備切換"
    Private Sub ComboBox1_Click(sender As Object, e As System.EventArgs) Handles ComboBox1.Click
        載入部門員工()
    End Sub

    ''' <summary>
    ''' Lists the department's employees on the left. Names already on the right stay off the left,
    ''' so no one is added twice.
    ''' </summary>
    Private Sub 載入部門員工()
        M001_StarModule.載入員工資料(lstAll, ComboBox1.Text)
        For Each Chosen As Object In Me.lstSelected.Items
            ' Remove matches by equality and does nothing when the name is not on the left, so
            ' this is harmless for names from other departments.
            Me.lstAll.Items.Remove(Chosen)
        Next
    End Sub
#End Region

#Region "部門下拉式選單選擇變更後"
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        載入部門員工()
    End Sub
#End Region

#Region "從部門資料庫中選擇  加入人員到右邊清單-單筆"
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim leftIndex As Integer
        Dim rightIndex As Integer
        Dim nameChosen As Boolean


        If Me.lstAll.Items.Count = 0 Then

        Else

            Me.Button5.Enabled = True

            ' An empty Text means no row is selected on the left.
            nameChosen = (Me.lstAll.Text <> "")
            If nameChosen Then
                rightIndex = Me.lstSelected.Items.Add(Me.lstAll.Text)
                leftIndex = Me.lstAll.SelectedIndex
                ' The item is removed by its string value, so the first equal name goes.
                Me.lstAll.Items.Remove(Me.lstAll.Items(Me.lstAll.SelectedIndex).ToString)
                Me.lstAll.Refresh()




                If (Me.lstAll.Items.Count > 0) Then
                    ' Picks a nearby row. With 5 names and row 4 removed, 4 remain, so 4 > 3
                    ' selects row 3. With row 1 removed, row 1 now holds the next name and stays
                    ' selected.
                    If (leftIndex > (Me.lstAll.Items.Count - 1)) Then
                        Me.lstAll.SelectedIndex = (leftIndex - 1)
                    Else
                        Me.lstAll.SelectedIndex = leftIndex
                    End If
                End If


                If Me.lstSelected.Items.Count > 0 Then
                    Me.Button5.Enabled = True
                Else
                    Me.Button5.Enabled = False
                End If
                ' Add returned the new row's index, so the name just added is highlighted.
                Me.lstSelected.SelectedIndex = rightIndex

            Else
                MsgBox(My.Resources.請選擇要加入的姓名)

            End If

        End If

    End Sub
#End Region

#Region "將部門資料全部加入到右邊人員清單中-全部"
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Errors are skipped, so setting SelectedIndex = 0 when both lists were empty does not
        ' stop the handler.
        On Error Resume Next
        Dim int1 As Integer
        Dim I As Integer
        For int1 = 0 To Me.lstAll.Items.Count - 1
            I = Me.lstSelected.Items.Add(Me.lstAll.Items.Item(int1))
        Next
        Me.lstAll.Items.Clear()
        Me.Button5.Enabled = Me.lstSelected.Items.Count > 0
        Me.lstSelected.SelectedIndex = 0
    End Sub
#End Region

#Region "將選定的資料從右邊移回左邊-單筆"
    ''' <summary>
    ''' Moves the highlighted right-hand name back to the end of the left list and selects it there.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim int1 As Integer
        If lstSelected.Items.Count = 0 Then
            Me.Button5.Enabled = False
        ElseIf lstSelected.SelectedIndex >= 0 Then
            Me.Button5.Enabled = True
            Dim i As Integer = lstAll.Items.Add(lstSelected.Text)
            int1 = lstSelected.SelectedIndex
            lstSelected.Items.RemoveAt(int1)
            lstAll.SelectedIndex = i

            If (Me.lstSelected.Items.Count > 0) Then
                ' Uses the same nearby-row reselection as Button1.
                If (int1 > (Me.lstSelected.Items.Count - 1)) Then
                    Me.lstSelected.SelectedIndex = (int1 - 1)
                Else
                    Me.lstSelected.SelectedIndex = int1
                End If
            End If


            If Me.lstSelected.Items.Count > 0 Then
                Me.Button5.Enabled = True
            Else
                Me.Button5.Enabled = False
            End If

        End If

    End Sub
#End Region

#Region "將右邊清單資料全部移回左邊清單"
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim int1 As Integer
        Dim I As Integer
        For int1 = 0 To Me.lstSelected.Items.Count - 1
            I = Me.lstAll.Items.Add(Me.lstSelected.Items.Item(int1))
        Next
        Me.lstSelected.Items.Clear()
        Me.lstAll.SelectedIndex = I
        Me.Button5.Enabled = False

    End Sub
#End Region

#Region "取消編輯此訊息"
    ''' <summary>
    ''' Asks for confirmation only when the message box holds text. Answering No keeps the form
    ''' open.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If Me.TextBox1.Text <> "" Then
            If (MsgBox(My.Resources.確定放棄此次編輯, MsgBoxStyle.YesNo)) = MsgBoxResult.No Then
                Exit Sub
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub
#End Region

#Region "準備發送留言"
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Call 發送()
    End Sub
#End Region

#Region "發送留言"
    Public Sub 發送()
        ' Rejects a send with no recipients, blank text, or the unchanged prompt text.
        If Me.lstSelected.Items.Count = 0 Or Trim(Me.TextBox1.Text) = "" Or Trim(Me.TextBox1.Text) = "這裡輸入您的留言" Then
            MsgBox(My.Resources.留言對象或是內容不可以是空白)
        Else

            On Error GoTo ErrOne

            Dim SQLString As String
            Dim receiverIndex As Integer
            Dim receipt As Integer


            ' Every recipient gets its own row, with the same sender, text, time and receipt flag.
            For receiverIndex = 0 To Me.lstSelected.Items.Count - 1

                ' The checkbox becomes the 1/0 receipt column.
                If (Me.CheckBox1.Checked) Then
                    receipt = 1
                Else
                    receipt = 0
                End If

                ' SqlVerFlag picks the date syntax: CONVERT(DATETIME, ...) in one branch and #...#
                ' date literals in the other.
                If M001_StarModule.SqlVerFlag Then
                    ' Single quotes are doubled, so a name like O'Neil is written as 'O''Neil'.
                    SQLString = "INSERT INTO " & "D024_Immediate_Communication" & " (Sender,Receiver,Message,SenderDate,receipt ) VALUES (  '" & Replace(UserName, "'", "''") & "' , " & " '" & Replace(CStr(Me.lstSelected.Items(receiverIndex)), "'", "''") & "' , " & " '" & Replace(Me.TextBox1.Text, "'", "''") & "' , " & " CONVERT(DATETIME,'" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "',101) " & "," & receipt & ") "

                Else
                    SQLString = "INSERT INTO " & "D024_Immediate_Communication" & " (Sender,Receiver,Message,SenderDate,receipt) VALUES (  '" & Replace(UserName, "'", "''") & "' , " & " '" & Replace(CStr(Me.lstSelected.Items(receiverIndex)), "'", "''") & "' , " & " '" & Replace(Me.TextBox1.Text, "'", "''") & "' , " & "#" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "# , " & receipt & ") "
                End If

                ' The return value leads to no branch. Only a raised error jumps to ErrOne.
                If SqlCommandFun(SQLString) Then

                End If
            Next
            MsgBox(My.Resources.您的訊息已經發送成功)
            Me.Close()
            On Error GoTo 0
            Exit Sub

' Shows the error text and leaves the form open, so the user can retry.
ErrOne:
            MsgBox(Err.Description)
        End If
    End Sub
#End Region

#Region "表單關閉中"
    Private Sub F004_新增留言_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
#End Region

#Region "表單初始"
    ''' <summary>
    ''' The UI culture is set on the current thread after InitializeComponent, and it affects later
    ''' My.Resources lookups such as the message texts.
    ''' </summary>
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        ' 語系
        If LanguageID <> "" Then System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LanguageID)

    End Sub
#End Region

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
