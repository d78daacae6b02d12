''' <summary>
''' Answers the modal windows (message boxes and dialogs) that the code under test opens, so that
''' a test does not wait for a user: each new modal window goes to the next answer in turn, and
''' one past the last answer is cancelled. Seen keeps each window's caption and message.
''' </summary>
Friend Class Modals
    Implements IDisposable

    Private ReadOnly Ticker As New Timer With {.Interval = 50}
    Private ReadOnly Answers As Queue(Of Action(Of Form))
    Private ReadOnly Known As HashSet(Of Form)
    Public ReadOnly Seen As New List(Of String)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        Me.Answers = New Queue(Of Action(Of Form))(answers)
        Known = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        AddHandler Ticker.Tick, AddressOf Answer
        Ticker.Start()
    End Sub

    ''' <summary>
    ''' Closes the window as its button for result would.
    ''' </summary>
    Public Shared Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Modal AndAlso f.Visible AndAlso Known.Add(f) Then
                ' A message box paints its text; Mono keeps it in the field msgbox_text.
                Dim Message = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Seen.Add(f.Text & ": " & If(Message Is Nothing, "", CStr(Message.GetValue(f))))
                Dim Reply As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Press(DialogResult.Cancel))
                ' Replying after this tick lets the timer go on answering what the reply opens.
                f.BeginInvoke(New MethodInvoker(Sub() Reply(f)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class
