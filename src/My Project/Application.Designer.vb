Namespace My

    'The program starts on F000_StarForm, which reads the start-up argument and shows the screen
    'of the function code. It ends when every form has closed, so the modeless 001 screen stays
    'open after F000 closes itself.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarnoNor.F000_StarForm
        End Sub

        'F000 closes itself in its own Load. Mono's message loop then still reaches for the disposed
        'form and throws; the program goes on while any other form is open, as it does on Windows.
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As Global.System.ObjectDisposedException When ex.ObjectName = GetType(Global.GarnoNor.F000_StarForm).FullName
            End Try
            Dim OpenForm = Global.System.Windows.Forms.Application.OpenForms.Cast(Of Global.System.Windows.Forms.Form).FirstOrDefault(Function(f) Not f.IsDisposed)
            Do Until OpenForm Is Nothing
                Global.System.Windows.Forms.Application.Run(OpenForm)
                OpenForm = Global.System.Windows.Forms.Application.OpenForms.Cast(Of Global.System.Windows.Forms.Form).FirstOrDefault(Function(f) Not f.IsDisposed)
            Loop
        End Sub
    End Class
End Namespace
