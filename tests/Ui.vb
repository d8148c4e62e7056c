Imports System.Reflection

''' <summary>
''' Test helper: answers the message boxes that the program opens (the test queues the answers;
''' a box with no answer queued gets its first button: OK, Yes, Abort or Retry) and records their texts, and shows a
''' screen modally, as F000 does, while a step drives it.
''' </summary>
Public Module Ui
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private Watch As Timer

    ''' <summary>Clears the recorded texts and answers, and starts watching on this thread.</summary>
    Public Sub Reset()
        Texts.Clear()
        Answers.Clear()
        If Watch IsNot Nothing Then Watch.Dispose()
        Watch = New Timer With {.Interval = 50}
        AddHandler Watch.Tick, AddressOf AnswerBoxes
        Watch.Start()
    End Sub

    Public Sub Answer(ParamArray results() As DialogResult)
        For Each r In results
            Answers.Enqueue(r)
        Next
    End Sub

    Private Sub AnswerBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            Texts.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
            f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), FirstButton(CType(f.GetType().GetField("msgbox_buttons", flags).GetValue(f), MessageBoxButtons)))
        Next
    End Sub

    Private Function FirstButton(buttons As MessageBoxButtons) As DialogResult
        Select Case buttons
            Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel : Return DialogResult.Yes
            Case MessageBoxButtons.AbortRetryIgnore : Return DialogResult.Abort
            Case MessageBoxButtons.RetryCancel : Return DialogResult.Retry
            Case Else : Return DialogResult.OK
        End Select
    End Function

    ''' <summary>
    ''' Shows the form with ShowDialog, runs the step once it is shown, then closes it (when the
    ''' step has not) and disposes it. An exception of the step is thrown again after the dialog has closed.
    ''' </summary>
    Public Sub ShowModal(f As Form, drive As Action(Of Form))
        Dim failure As Exception = Nothing
        Dim started As Boolean
        'Mono may raise Shown more than once; the step runs on the first.
        AddHandler f.Shown, Sub()
                                If started Then Return
                                started = True
                                f.BeginInvoke(Sub()
                                                  Try
                                                      drive(f)
                                                  Catch ex As Exception
                                                      failure = ex
                                                  End Try
                                                  If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                              End Sub)
                            End Sub
        f.ShowDialog()
        f.Dispose()  'now, while GDI+ is up: Mono's finalizer would lay the screen out after it shut down
        If failure IsNot Nothing Then Throw New Exception("The step failed: " & failure.Message, failure)
    End Sub

    ''' <summary>Types text into a grid's cell as a user does, and leaves the cell being edited, as a click on a toolbar button does.</summary>
    Public Sub TypeInto(grid As DataGridView, row As Integer, column As String, text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Pump()
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        Pump()
    End Sub

    ''' <summary>Lets the form's pending messages run (events queued by the program).</summary>
    Public Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub
End Module
