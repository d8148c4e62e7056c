''' <summary>
''' Launcher that reads a comma-separated command line, stores its fields in shared globals, opens
''' the database connections and then shows one feature form picked by a code. Load parses the
''' arguments and sets SqlVerFlag, 設定連線 builds the three connection strings and opens them, and
''' F000_功能呼叫 dispatches on the code. The launcher stays hidden and closes once the chosen form
''' returns.
''' </summary>
Public Class F000_StarForm
    ''' <summary>
    ''' Maps a three-digit code to one form; most use ShowDialog, so the call blocks until that form
    ''' closes, and unknown codes only show an error message.
    ''' </summary>
    Private Sub F000_功能呼叫(ByVal SoftFunction As String)
        Select Case SoftFunction
            Case "001"
                ' Show does not block, so Load goes on to close the launcher while this form is
                ' still open.
                F001_應付對帳系統.Show()
            Case "002"
                F002_銷貨退回管理.ShowDialog()
            Case "003"
                F003_獎金規則設定.ShowDialog()
            Case "004"
                F004_新增留言.ShowDialog()
                ' The launcher is closed and disposed here, after which Load still calls Close on
                ' it.
                Me.Close()
                Me.Dispose()
            Case "005"
                F025_歷史訊息.ShowDialog()
            Case "006"
                F005_會計傳票.ShowDialog()
            Case "007"
                F005_閱讀留言.ShowDialog()
            Case "008"
                F006_日記帳報表.ShowDialog()
            Case "009"
                F007_分類帳報表.ShowDialog()
            Case "010"
                F010_產品盤點調整.ShowDialog()
            Case "011"
                F008_損益表.ShowDialog()
            Case "012"
                F011A_獎金管理.ShowDialog()
            Case "013"
                F012_獎金查詢.ShowDialog()
            Case "014"
                F074_公司帳戶設定1.ShowDialog()
            Case "015"
                F080_發票簿管理.ShowDialog()
            Case "016"
                F041_銷項發票管理.ShowDialog()
            Case "019"
                F139_客戶業績排名.ShowDialog()
            Case "137"
                F137_公司基本資料設定.ShowDialog()
            Case "300"
                K001_製版管理系統.ShowDialog()
            Case "096"
                F096_物料基資.ShowDialog()
            Case "107"
                F107_簡訊報表查詢.ShowDialog()
            Case "083"
                F083_應收帳款查詢.ShowDialog()
            Case Else
                MsgBox("參數錯誤。")
        End Select

    End Sub
    Private Sub 設定連線()
        Try
            SetODBCConn()
            ' True appends catalog names to a server connection string; false appends database
            ' file names to DataSourceString.
            If SqlVerFlag Then
                PrivomexSourceString = DataSourceString + ";Initial catalog=Printworks;"
                QfindSourceString = DataSourceString + ";Initial catalog=Quickfind;"
                PictureSourceString = DataSourceString + ";Initial catalog=PrtPicture;Max pool size = 200"
            Else
                PrivomexSourceString = DataSourceString + "PrintWorks.mdb"
                QfindSourceString = DataSourceString + "QuickFind.mdb"
                PictureSourceString = DataSourceString + "PrtPicture.mdb"
            End If
            ' A failed open ends the process, so GetCompanyInfo runs only with an open connection.
            If OpenConn() = False Then
                MessageBox.Show("無法連線到資料庫")
                Me.Close()
                Me.Dispose()
                End
            End If
            GetCompanyInfo()

            ' Load resets this cursor once the dispatched form returns.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Catch ex As Exception

            MsgBox(ex.Message)
            Me.Close()
            Me.Dispose()
            End

        End Try

    End Sub

    Private Sub F000_StarForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At least eight fields are expected, e.g. "1,Co,User,002,app.exe,lang,path,id" gives code
        ' "002"; fewer raise an index error that the Catch reports.
        Dim passedParams As String = Command()
        Try
            If InStr(passedParams, ",") = 0 Then
                MsgBox("參數錯誤。")
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If
            Me.Visible = False
            Dim Param() As String = Split(passedParams, ",")

            Dim taiwan As String = Param(0)
            CompanyName1 = Param(1)
            UserName = Param(2)
            Dim SoftFunction As Object = Param(3) '依功能叫出系統
            AppExeName = Param(4)
            LanguageID = Param(5)     'control language
            Public_Path = Param(6)   'report path
            DeliveryID = Param(7)

            ' The comparison converts the text to a number, so "0" selects file mode, other
            ' numbers select server mode, and non-numeric text throws.
            If taiwan = 0 Then
                SqlVerFlag = False
            Else
                SqlVerFlag = True
            End If
            設定連線() '設定資料庫連線
            If DataSourceString = "" Or CompanyName1 = "" Then
                MsgBox("參數錯誤1!")
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If

            F000_功能呼叫(SoftFunction) '顯示功能

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
            Application.Exit()
            Me.Close()
            Me.Dispose()
        End Try

    End Sub

End Class
