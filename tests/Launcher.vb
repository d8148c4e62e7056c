''' <summary>
''' Test helper: started as "mono GarnoNor.Tests.exe &lt;start-up argument&gt;", it runs the program's
''' own start with that argument (connection setting from GARNONOR_SQL), writes each message box
''' text and each screen that opens to standard output, answers the boxes with their first button
''' and closes each screen, so that a test can follow a whole start in another process.
''' </summary>
Public Module Launcher
    Public Sub Main(args As String())
        If Environment.GetEnvironmentVariable("GARNONOR_SQL") IsNot Nothing Then GarnoNor.My.Settings.Item("SqlServerSource") = Environment.GetEnvironmentVariable("GARNONOR_SQL")
        Dim seen As New HashSet(Of Form)
        'With GARNONOR_F127 ("sort,width" or ""), F041 opens F127 from its menu; F127's list is shown, its sort
        'and width written out, then set to the given ones.
        Dim f127 = Environment.GetEnvironmentVariable("GARNONOR_F127")
        Dim watch As New Timer With {.Interval = 100}
        AddHandler watch.Tick, Sub()
                                   Dim open = Application.OpenForms.Cast(Of Form)().ToArray()
                                   Dim boxes = open.Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                                   For Each f In boxes.Where(Function(b) seen.Add(b))
                                       Console.WriteLine("BOX " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = DialogResult.OK
                                   Next
                                   If boxes.Length > 0 Then Return  'a screen is closed only once its Load has run
                                   For Each f In open.Where(Function(o) Not TypeOf o Is GarnoNor.F000_StarForm AndAlso o.Visible AndAlso seen.Add(o))
                                       Console.WriteLine("FORM " & f.GetType().Name & If(open.Any(Function(o) TypeOf o Is GarnoNor.F000_StarForm AndAlso Not o.IsDisposed), "", " after F000 closed"))
                                       Dim invoices = TryCast(f, GarnoNor.F041_銷項發票管理), layouts = TryCast(f, GarnoNor.F127_電子發票列印設定)
                                       If f127 IsNot Nothing AndAlso invoices IsNot Nothing Then
                                           f.BeginInvoke(Sub()
                                                             invoices.發票列印設定ToolStripMenuItem.PerformClick()
                                                             invoices.Close()
                                                         End Sub)
                                           Continue For
                                       ElseIf f127 IsNot Nothing AndAlso layouts IsNot Nothing Then
                                           layouts.bnList.PerformClick()
                                           Console.WriteLine("F127 " & layouts.CombSort.Text & " " & layouts.SplitContainer1.SplitterDistance)
                                           If f127 <> "" Then layouts.CombSort.SelectedItem = f127.Split(","c)(0) : layouts.SplitContainer1.SplitterDistance = CInt(f127.Split(","c)(1))
                                       End If
                                       f.Close()
                                   Next
                               End Sub
        watch.Start()
        GarnoNor.My.MyApplication.Main(args)
        Console.WriteLine("ENDED")
    End Sub

    ''' <summary>Starts the program this way in another process and gives the lines it wrote.</summary>
    Public Function Run(argument As String, Optional sql As String = Nothing, Optional f127 As String = Nothing, Optional home As String = Nothing) As String()
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}""", Reflection.Assembly.GetExecutingAssembly().Location, argument)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("GARNONOR_SQL") = If(sql, StandIn.Source)
        If f127 IsNot Nothing Then info.EnvironmentVariables("GARNONOR_F127") = f127
        If home IsNot Nothing Then info.EnvironmentVariables("HOME") = home  'the user's settings folder
        Using p = Process.Start(info)
            Dim out = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(60000), "the program did not end")
            Return out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function
End Module
