''' <summary>
''' Answers the message boxes and input boxes that a job raises, in order, as a user would: a
''' button's text ("OK", "Yes", "No", "Cancel"), or "=text" typed into an input box and OK. What
''' each box said is kept in Seen.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly Answers As New Queue(Of String)
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}
    Public ReadOnly Seen As New List(Of String)

    Public Sub New(ParamArray Replies() As String)
        For Each Reply In Replies
            Answers.Enqueue(Reply)
        Next
        Clock.Start()
    End Sub

    Private Shared Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not Box.Modal Or Handled.Contains(Box) Or Not Box.Visible Then Continue For
            Dim Inside = AllControls(Box).ToList
            If Not Inside.OfType(Of Button).Any Then Continue For
            Handled.Add(Box)
            Dim Message = Box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Seen.Add(Box.Text & ": " & If(Message Is Nothing, String.Join(" ", Inside.OfType(Of Label).Select(Function(l) l.Text)), Message.GetValue(Box)))
            Dim Reply As String = If(Answers.Count > 0, Answers.Dequeue(), "OK")
            If Reply.StartsWith("=") Then
                Inside.OfType(Of TextBox).First().Text = Reply.Substring(1)
                Reply = "OK"
            End If
            Dim Target = Inside.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Reply)
            If Target Is Nothing Then Target = Inside.OfType(Of Button).First()
            Target.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Stop()
        Clock.Dispose()
    End Sub
End Class
