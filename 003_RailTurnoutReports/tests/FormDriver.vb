''' <summary>
''' Runs a command that shows a form, and drives the form once it is shown, as a person would
''' through its controls. Message boxes shown meanwhile are recorded and answered with OK.
''' </summary>
Friend Class FormDriver
    ''' <summary>
    ''' These are the texts of the message boxes answered, in the order they appeared.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' command blocks while its form is shown, and the form's modal loop raises Application.Idle.
    ''' Driving happens inside those Idle events.
    ''' </summary>
    Public Sub Run(Of TForm As Form)(command As Action, drive As Action(Of TForm))
        Dim failure As Exception = Nothing
        Dim idle As EventHandler = Nothing
        ' Until the form is visible, message boxes are still answered. This covers a command that
        ' only shows a message and never the form.
        idle = Sub(s, e)
                   AnswerMessageBoxes(Nothing, Nothing)
                   Dim form = Application.OpenForms.OfType(Of TForm)().FirstOrDefault(Function(f) f.Visible)
                   If form Is Nothing Then Return
                   ' Once driving starts, only the message box handler stays attached. A box shown
                   ' by a click inside drive runs its own loop, whose Idle answers it.
                   RemoveHandler Application.Idle, idle
                   AddHandler Application.Idle, AddressOf AnswerMessageBoxes
                   Try
                       drive(form)
                   Catch ex As Exception
                       ' The failure is kept rather than thrown out of the Idle handler, and it is
                       ' raised once command has returned.
                       failure = ex
                   Finally
                       RemoveHandler Application.Idle, AddressOf AnswerMessageBoxes
                       ' Closing the form ends the command's modal loop when drive left the form
                       ' open.
                       If Not form.IsDisposed AndAlso form.Visible Then form.Close()
                   End Try
               End Sub
        AddHandler Application.Idle, idle
        Try
            command()
        Finally
            ' The handler is removed even when command throws, so a later test never inherits it.
            RemoveHandler Application.Idle, idle
        End Try
        If failure IsNot Nothing Then Throw New Exception("Driving the form failed", failure)
    End Sub

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        ' Boxes are recognised by their runtime type name, and their text is read from a private
        ' field. ToList takes a copy first, because setting DialogResult closes the box and
        ' changes OpenForms.
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
            Messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
            box.DialogResult = DialogResult.OK
        Next
    End Sub

    Public Shared Function Find(Of T As Control)(form As Form, name As String) As T
        ' The search covers nested controls, and Single throws unless exactly one control has the
        ' name.
        Return form.Controls.Find(name, True).Single()
    End Function
End Class
