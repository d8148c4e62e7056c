' Shows the message history for the current user, or for every user when the user name is 總監督 or
' 总监督, in a grid filtered by a chosen period and sorted by a chosen column. Load builds the grid
' columns, selects the one-day period and runs 查詢, which builds the SQL text and fills the grid
' from either SQL Server or an Access file, depending on SqlVerFlag. Button2 re-runs 查詢. Button1,
' enabled only for those two names, confirms and then calls 清除資料, which deletes read messages and
' re-queries.
Imports System.Data.SqlClient

Public Class F025_歷史訊息

  Private Sub F025_歷史訊息_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    SetGrid()
    If UserName = "總監督" Or UserName = "总监督" Then
      Button1.Enabled = True
    Else
      Button1.Enabled = False
    End If
    ' Checking the first period before querying makes the first load list only today's messages.
    RadioButton1.Checked = True
    查詢()
  End Sub

  Sub SetGrid()
    ' Without this, the grid would add a column for every field, because the query selects all
    ' fields; only the five columns below are shown.
    dgMessage.AutoGenerateColumns = False
    dgMessage.AllowUserToDeleteRows = True
    dgMessage.MultiSelect = True
    dgMessage.RowHeadersWidth = 23
    dgMessage.RowTemplate.Height = 25

    Dim ColSender As New DataGridViewTextBoxColumn
    With ColSender
      .DataPropertyName = "Sender"
      .HeaderText = My.Resources.留言者
      .Name = "Sender"
      .ReadOnly = True
      .Width = 100
    End With
    dgMessage.Columns.Add(ColSender)

    Dim ColSenderDate As New DataGridViewTextBoxColumn
    With ColSenderDate
      .DataPropertyName = "SenderDate"
      .HeaderText = My.Resources.留言時間
      .Name = "SenderDate"
      .ReadOnly = True
      .Width = 100
    End With
    dgMessage.Columns.Add(ColSenderDate)

    Dim ColReceiver As New DataGridViewTextBoxColumn
    With ColReceiver
      .DataPropertyName = "Receiver"
      .HeaderText = My.Resources.對象
      .Name = "Receiver"
      .ReadOnly = True
      .Width = 100
    End With
    dgMessage.Columns.Add(ColReceiver)

    Dim ColMessage As New DataGridViewTextBoxColumn
    With ColMessage
      .DataPropertyName = "Message"
      .HeaderText = My.Resources.訊息內容
      .Name = "Message"
      .ReadOnly = True
      .Width = 450
    End With
    dgMessage.Columns.Add(ColMessage)

    Dim ColReadDate As New DataGridViewTextBoxColumn
    With ColReadDate
      .DataPropertyName = "ReadDate"
      .HeaderText = My.Resources.閱讀時間
      .Name = "ReadDate"
      .ReadOnly = True
      .Width = 100
    End With
    dgMessage.Columns.Add(ColReadDate)
  End Sub

  Public Sub 查詢()
    Dim NowDate As String = Format(Now, "yyyyMMdd")
    ' Formatting and converting back drops the time of day, so SD is today at midnight and the day
    ' offsets below count whole days.
    Dim SD As Date = Format(Now, "yyyy/MM/dd")
    Dim SelD As String
    Dim SortString, CmdConditon As String
    Dim SQLString As String
    Dim View_Dataset As New DataSet
    Dim DBTableName As String
    Me.Cursor = Cursors.WaitCursor
    ' Only one period is used; anything other than the first four buttons falls back to 365 days
    ' back, always ending today. "\/" writes a slash whatever the culture's date separator ("-", ".").
    If RadioButton1.Checked Then
      SelD = Format(Now, "yyyy\/MM\/dd")
    ElseIf RadioButton2.Checked Then
      SelD = Format(DateAdd("d", -1, SD), "yyyy\/MM\/dd")
    ElseIf RadioButton3.Checked Then
      SelD = Format(DateAdd("d", -3, SD), "yyyy\/MM\/dd")
    ElseIf RadioButton4.Checked Then
      SelD = Format(DateAdd("d", -7, SD), "yyyy\/MM\/dd")
    Else
      SelD = Format(DateAdd("d", -365, SD), "yyyy\/MM\/dd")
    End If
    ' SQL Server compares dates as yyyyMMdd strings (style 112), so the range is inclusive by day.
    ' Access compares # date literals from 00:00:00 on the start day to 23:59:59 today. With the
    ' third button, both cover the last three days plus today.
    If SqlVerFlag Then
      SelD = Replace(SelD, "/", "")
      CmdConditon = " ('" + NowDate + "' >= CONVERT(NCHAR(8),SenderDate,112)  AND '" +
                  SelD + "' <= CONVERT(Nchar(8),SenderDate,112)  ) "
    Else
      SelD = SelD & " 00:00:00"
      NowDate = Format(SD, "yyyy\/MM\/dd") & " 23:59:59"
      CmdConditon = "( SenderDate  >= #" + SelD + "#  AND  SenderDate <= #" + NowDate + "#  ) "
    End If

    ' The combo text is matched against the localized header resources; any other text sorts by
    ' Sender.
    Select Case ComboBox1.Text
      Case My.Resources.留言時間
        SortString = " Order By SenderDate"
      Case My.Resources.閱讀時間
        SortString = " Order By ReadDate"
      Case Else
        SortString = " Order By Sender"
    End Select

    ' Those two user names see every receiver; other users see only rows where they are the
    ' Receiver. Quotes in the name are doubled before it goes into the SQL text.
    If UserName = "總監督" Or UserName = "总监督" Then
      If CmdConditon <> "" Then CmdConditon = " WHERE " & CmdConditon
      SQLString = ("Select D024_Immediate_Communication.* " +
           "From D024_Immediate_Communication " + CmdConditon + SortString)
    Else
      If CmdConditon <> "" Then CmdConditon = " AND " & CmdConditon
      SQLString = ("Select D024_Immediate_Communication.* " +
           "From D024_Immediate_Communication Where (Receiver='" + Replace(UserName, "'", "''") + "'" +
           " OR Receiver='" + Replace(UserName, "'", "''") + "') " & CmdConditon + SortString)
    End If
    ' The filled table and the grid's DataSource share this name.
    DBTableName = "dMessage"
    Try
      If SqlVerFlag Then
        Using Sqlsvr As New SqlConnection(PrivomexSourceString)
          Sqlsvr.Open()
          Dim Cmd As New SqlDataAdapter(SQLString, Sqlsvr)
          Cmd.SelectCommand.CommandTimeout = 120
          Cmd.Fill(View_Dataset, DBTableName)
          Cmd.Dispose()
          dgMessage.DataSource = View_Dataset.Tables(DBTableName)
          dgMessage.Refresh()
        End Using
      Else
        ' In the Access branch, PrivomexSourceString is used as the Jet data source rather than as
        ' a full connection string.
        Dim Access As New System.Data.OleDb.OleDbConnectionStringBuilder
        With Access
          .Provider = "Microsoft.Jet.OLEDB.4.0"
          .DataSource = PrivomexSourceString
        End With
        Using Sqlsvr As New System.Data.OleDb.OleDbConnection(Access.ConnectionString)
          Sqlsvr.Open()
          Dim Cmd1 As New System.Data.OleDb.OleDbDataAdapter(SQLString, Sqlsvr)
          Cmd1.SelectCommand.CommandTimeout = 120
          Cmd1.Fill(View_Dataset, DBTableName)
          Cmd1.Dispose()
          dgMessage.DataSource = View_Dataset.Tables(DBTableName)
          dgMessage.Refresh()
        End Using
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
    Me.Cursor = Cursors.Default
  End Sub

  Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
    查詢()
  End Sub

  Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Closing this form also closes and disposes the F000_StarForm instance.
  ''' </summary>
  Private Sub F025_歷史訊息_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    F000_StarForm.Close()
    F000_StarForm.Dispose()
  End Sub

  Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
    If MsgBox(My.Resources.確定要清除這些歷史訊息, vbYesNo) = vbNo Then
      Exit Sub
    End If
    清除資料()
  End Sub

  ''' <summary>
  ''' Only rows with Reada=1 are deleted: all of them for the two supervisor names, otherwise only
  ''' those received by the current user.
  ''' </summary>
  Sub 清除資料()
    Dim CmdText As String
    Try
      If UserName = "總監督" Or UserName = "总监督" Then
        CmdText = "Delete FROM D024_Immediate_Communication WHERE Reada=1 "
      Else
        CmdText = "Delete FROM D024_Immediate_Communication WHERE Receiver ='" + Replace(UserName, "'", "''") + "' AND Reada=1 "
      End If
      ' The success message depends on SqlCommandFun returning True, but the grid is re-queried
      ' either way.
      If SqlCommandFun(CmdText) Then MsgBox(My.Resources.清除完畢)
      查詢()
    Catch ex As Exception
      MsgBox(Err.Description)
    End Try
  End Sub

  Public Sub New()
    ' 此為設計工具所需的呼叫。
    InitializeComponent()
    ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
    If LanguageID <> "" Then
      ' This runs after InitializeComponent, so later My.Resources lookups, such as the column
      ' headers in SetGrid, use LanguageID.
      System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LanguageID)
    End If
  End Sub
End Class
