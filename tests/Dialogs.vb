' Answers the modal dialogs (InputBox, MsgBox, ShowDialog) that a routine opens: each step acts on
' the next dialog shown, in order. A dialog left without a step, or whose step throws, is closed and
' noted, so no run waits on it, and the test fails when the helper is disposed. Seen holds
' "form type: text" of every dialog met (a MsgBox gives its message).
Public Class Dialogs
    Implements IDisposable

    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private ReadOnly met As New List(Of Form)
    Private WithEvents ticker As New Timer With {.Interval = 30}
    Public ReadOnly Seen As New List(Of String)
    Public ReadOnly Unexpected As New List(Of String)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        For Each answer As Action(Of Form) In answers
            steps.Enqueue(answer)
        Next
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso Not met.Contains(f) Then
                met.Add(f)
                Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(f.GetType().Name & ": " & If(message Is Nothing, f.Text, message.GetValue(f)))
                Dim answer As Action(Of Form) = Sub(d As Form) d.Close()
                If steps.Count > 0 Then answer = steps.Dequeue() Else Unexpected.Add(Seen.Last())
                ' Posted, so that a dialog the answer opens in turn is met by a later tick; an
                ' answer that throws is noted and its dialog closed
                f.BeginInvoke(Sub()
                                  Try
                                      answer(f)
                                  Catch ex As Exception
                                      Unexpected.Add(ex.GetBaseException().Message)
                                      f.Close()
                                  End Try
                              End Sub)
                Exit For
            End If
        Next
    End Sub

    ' Fails the test when a dialog went unanswered, its answer threw, or an answer was left unused
    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
        If steps.Count > 0 Then Unexpected.Add(steps.Count & " answers unused")
        If Unexpected.Count > 0 Then Throw New Exception("Dialogs: " & String.Join(" | ", Unexpected))
    End Sub

    ' Clicks the button of that name, or of that text as shown (without its access key)
    Public Shared Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(f As Form) Find(Of Button)(f).First(Function(b) b.Name = text OrElse b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ' Types into the only text box (an InputBox's), then presses OK
    Public Shared Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(f As Form)
                   Find(Of TextBox)(f).First().Text = text
                   Press("OK")(f)
               End Sub
    End Function

    ' Types a file name into a file dialog, then presses its Save or Open button
    Public Shared Function FileName(ByVal name As String) As Action(Of Form)
        Return Sub(f As Form)
                   Find(Of ComboBox)(f).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = name
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Public Shared Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function
End Class
