''' <summary>
''' Answers the message boxes and input boxes that a job raises, in order, as a user would: a
''' button's text ("OK", "Yes", "No", "Cancel"), or "=text" typed or chosen in the box's first
''' text or list box and accepted, or "" to leave a box that closes itself. What each box said is
''' kept in Seen. A box that no test expected is closed and reported.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private Shared ReadOnly Answers As New Queue(Of String)
    Private Shared ReadOnly Handled As New Dictionary(Of Form, String)
    Private Shared WithEvents Clock As Timer
    Private Shared Current As Dialogs
    Public Shared ReadOnly Unexpected As New List(Of String)
    Public ReadOnly Seen As New List(Of String)

    Public Sub New(ParamArray Replies() As String)
        Current = Me
        Answers.Clear()
        For Each Reply In Replies
            Answers.Enqueue(Reply)
        Next
    End Sub

    ''' <summary>Starts watching on the thread that holds the forms.</summary>
    Public Shared Sub Watch()
        If Clock IsNot Nothing Then Return
        Clock = New Timer With {.Interval = 50}
        Clock.Start()
    End Sub

    Private Shared Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Shared Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not Box.Modal Or Not Box.Visible Then Continue For
            Dim Inside = AllControls(Box).ToList
            If Not Inside.OfType(Of Button).Any Then Continue For
            ' A box still open after its answer did not take the click yet: it is given again.
            If Handled.ContainsKey(Box) Then
                Press(Box, Inside, Handled(Box))
                Continue For
            End If
            Dim Message = Box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim Said As String = Box.Text & ": " & If(Message Is Nothing, String.Join(" ", Inside.OfType(Of Label).Select(Function(l) l.Text)), Message.GetValue(Box))
            Dim Reply As String = "OK"
            If Current IsNot Nothing And Answers.Count > 0 Then
                Current.Seen.Add(Said)
                Reply = Answers.Dequeue()
            Else
                Unexpected.Add(Said)
            End If
            Handled(Box) = Reply
            Press(Box, Inside, Reply)
        Next
    End Sub

    Private Shared Sub Press(ByVal Box As Form, ByVal Inside As List(Of Control), ByVal Reply As String)
        If Reply = "" Then Return
        If Reply.StartsWith("=") Then
            ' A text box, else a box that takes typing (a file dialog's name), else a list.
            Dim Typed = Inside.Where(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList))
            Typed.Concat(Inside.OfType(Of ComboBox)).First().Text = Reply.Substring(1)
            Reply = If(Box.AcceptButton Is Nothing, "OK", CType(Box.AcceptButton, Button).Text.Replace("&", ""))
        End If
        Dim Target = Inside.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Reply)
        If Target Is Nothing Then Target = Inside.OfType(Of Button).First()
        Target.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answers.Clear()
        Current = Nothing
    End Sub
End Class
