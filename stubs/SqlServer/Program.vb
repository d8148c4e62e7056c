' Stands in for SQL Server: listens on 127.0.0.1:<port>, one thread per client connection, and keeps one
' SQLite file per catalog in the data folder (created on first use from <schemaFolder>/<Catalog>.sql).
' Usage: mono SqlServerStandin.exe <port> <dataFolder> <schemaFolder>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

Namespace SqlServerStandin

    Public Module Program
        Public DataFolder As String
        Public SchemaFolder As String
        Private ReadOnly Gate As New Object()

        Public Function Main(args As String()) As Integer
            If args.Length < 3 Then
                Console.Error.WriteLine("usage: SqlServerStandin.exe <port> <dataFolder> <schemaFolder>")
                Return 2
            End If
            Dim port = Integer.Parse(args(0))
            DataFolder = Path.GetFullPath(args(1))
            SchemaFolder = Path.GetFullPath(args(2))
            Directory.CreateDirectory(DataFolder)
            ' Binds to the loopback address only, so only clients on this machine can connect,
            ' unlike SQL Server, which can take connections from other machines.
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("listening on " & port)
            Console.Out.Flush()
            Do
                Dim client = listener.AcceptTcpClient()
                Dim t As New Thread(Sub() Serve(client))
                t.IsBackground = True
                t.Start()
            Loop
        End Function

        Private Sub Serve(client As TcpClient)
            Try
                client.NoDelay = True
                Using s = client.GetStream()
                    Using session As New Session(s)
                        session.Run()
                    End Using
                End Using
                client.Close()
            Catch ex As Exception
                Console.Error.WriteLine("connection ended: " & ex.Message)
            End Try
        End Sub

        ''' <summary>The SQLite file of a catalog; a new one gets its schema script. Names are case-insensitive.</summary>
        Public Function CatalogFile(catalog As String) As String
            Dim file = Path.Combine(DataFolder, catalog.ToLowerInvariant() & ".db")
            SyncLock Gate
                ' A catalog with no file is created here on first use, and is left empty when no
                ' schema script matches, unlike SQL Server, which fails a login to a database that
                ' does not exist.
                If Not System.IO.File.Exists(file) Then
                    Using c As New SqliteConnection("Data Source=" & file)
                        c.Open()
                        Exec(c, "PRAGMA journal_mode=WAL")
                        Dim script = FindScript(catalog)
                        If script IsNot Nothing Then
                            Using tx = c.BeginTransaction()
                                For Each st In TSql.TranslateScript(System.IO.File.ReadAllText(script))
                                    Try
                                        Exec(c, st)
                                    Catch ex As Exception
                                        Console.Error.WriteLine("schema " & Path.GetFileName(script) & ": " & ex.Message & " in: " & st)
                                    End Try
                                Next
                                tx.Commit()
                            End Using
                        End If
                    End Using
                End If
            End SyncLock
            Return file
        End Function

        Private Function FindScript(catalog As String) As String
            If Not Directory.Exists(SchemaFolder) Then Return Nothing
            For Each f In Directory.GetFiles(SchemaFolder, "*.sql")
                If String.Equals(Path.GetFileNameWithoutExtension(f), catalog, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function

        Public Sub Exec(c As SqliteConnection, sql As String)
            Using cmd = c.CreateCommand()
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Module

End Namespace
