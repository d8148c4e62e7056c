Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.SqlClient

'The tests share one stand-in and the program's globals: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: starts the SQL Server stand-in (stubs/SqlServer) once for the test run, on a
''' free port with an empty data folder, and joins the program to it as F000 does.
''' </summary>
Public Module StandIn
    Private Server As Process
    Public Port As Integer
    Public Source As String

    Public Function RepoRoot() As String
        Dim d = New DirectoryInfo(Path.GetDirectoryName(GetType(StandIn).Assembly.Location))
        Do Until File.Exists(Path.Combine(d.FullName, "src", "GarnoNor.vbproj"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    Public Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>Starts the stand-in the first time; later calls return at once.</summary>
    Public Sub Start()
        If Server IsNot Nothing Then Return
        Dim root = RepoRoot()
        Dim exe = Directory.GetFiles(Path.Combine(root, "stubs", "SqlServer", "bin"), "SqlServerStandin.exe", SearchOption.AllDirectories).First()
        Dim data = Path.Combine(Path.GetTempPath(), "garnonor-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(data)
        Port = FreePort()
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" ""{3}""", exe, Port, data, Path.Combine(root, "src", "Database"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Server = Process.Start(info)
        Dim line = Server.StandardOutput.ReadLine()
        If line Is Nothing OrElse Not line.StartsWith("listening") Then Throw New Exception("The stand-in did not start: " & line)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not Server.HasExited Then Server.Kill()
        'The screens still held at exit are not finalized: Mono would lay them out after GDI+ has shut down.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            Dim forms = GarnoNor.My.MyProject.Forms
                                                            For Each field In forms.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                                                                Dim f = TryCast(field.GetValue(forms), Form)
                                                                If f IsNot Nothing Then GC.SuppressFinalize(f)
                                                            Next
                                                            For Each f As Form In Application.OpenForms
                                                                GC.SuppressFinalize(f)
                                                            Next
                                                        End Sub
        Source = "Data Source=127.0.0.1," & Port & ";User ID=sa;Password=garnonor;Connect Timeout=5"
    End Sub

    ''' <summary>
    ''' Sets the globals that F000 sets from the start-up argument and opens the connection
    ''' through F000's own 設定連線.
    ''' </summary>
    Public Sub Login(Optional user As String = "tester", Optional company As String = "測試公司")
        Start()
        Ui.Reset()
        GarnoNor.My.Settings.Item("SqlServerSource") = Source
        GarnoNor.SqlVerFlag = True
        GarnoNor.CompanyName1 = company
        GarnoNor.UserName = user
        GarnoNor.LanguageID = ""
        GarnoNor.DeliveryID = ""
        If GarnoNor.TelverelConn IsNot Nothing Then GarnoNor.TelverelConn.Close()
        GetType(GarnoNor.F000_StarForm).GetMethod("設定連線", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New GarnoNor.F000_StarForm, Nothing)
    End Sub

    ''' <summary>Runs statements against a catalog of the stand-in (default Printworks).</summary>
    Public Sub Exec(sql As String, Optional catalog As String = "Printworks")
        Start()
        Using c As New SqlConnection(Source & ";Initial catalog=" & catalog & ";")
            c.Open()
            Using cmd As New SqlCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Rows(sql As String, Optional catalog As String = "Printworks") As DataTable
        Start()
        Rows = New DataTable
        Using da As New SqlDataAdapter(sql, Source & ";Initial catalog=" & catalog & ";")
            da.Fill(Rows)
        End Using
    End Function
End Module
