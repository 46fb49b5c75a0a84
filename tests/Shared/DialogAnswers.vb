Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs (message boxes, input boxes, file dialogs) that a job opens on the
''' test's thread, in order. An answer naming a button of the dialog clicks it; any other answer is
''' typed into the dialog's text box and accepted; an Action(Of Form) answer is run on the dialog.
''' A dialog with no answer left is accepted with OK or Yes, or else cancelled.
''' Every dialog's caption and message are kept in Seen.
''' </summary>
Public Class DialogAnswers
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of Object)
    Private WithEvents timerAnswer As New Timer With {.Interval = 50}
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly dueAt As New Dictionary(Of Form, DateTime)

    Public Sub New(ByVal ParamArray texts() As Object)
        For Each t As Object In texts
            answers.Enqueue(t)
        Next
        timerAnswer.Start()
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Sub timerAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerAnswer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
            ' A dialog is answered once it has settled (a file dialog fills its name box while it
            ' lists the folder), and again if it is still open a second later (a refused name, say).
            If Not dueAt.ContainsKey(f) Then dueAt(f) = DateTime.Now.AddMilliseconds(300)
            If DateTime.Now < dueAt(f) Then Continue For
            dueAt(f) = DateTime.Now.AddSeconds(1)
            Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Seen.Add(f.Text & ": " & If(message Is Nothing, String.Join(" ", AllControls(f).OfType(Of Label)().Select(Function(l) l.Text)), CStr(message.GetValue(f))))
            Dim next_ As Object = If(answers.Count > 0, answers.Dequeue(), "")
            If TypeOf next_ Is Action(Of Form) Then
                Dim action As Action(Of Form) = CType(next_, Action(Of Form))
                f.BeginInvoke(New MethodInvoker(Sub() action(f)))
                Continue For
            End If
            Dim answer As String = CStr(next_)
            Dim buttons As List(Of Button) = AllControls(f).OfType(Of Button)().Where(Function(b) b.Visible).ToList()
            Dim chosen As Button = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
            If chosen Is Nothing Then
                If answer <> "" Then
                    Dim box As Control = AllControls(f).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList))
                    box.Text = answer
                End If
                chosen = buttons.First(Function(b) If(answer = "", {"OK", "Yes", "Cancel"}, {"OK", "Yes", "Save", "Open"}).Contains(b.Text.Replace("&", "")))
            End If
            ' Clicked after this tick returns, so that a dialog the click opens is answered too.
            f.BeginInvoke(New MethodInvoker(AddressOf chosen.PerformClick))
        Next
    End Sub

    ''' <summary>Pumps the test thread's messages until cond holds, failing after 20 seconds.</summary>
    Public Shared Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim limit As DateTime = DateTime.Now.AddSeconds(20)
        Do Until cond()
            If DateTime.Now > limit Then Throw New TimeoutException("The awaited state never came.")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timerAnswer.Stop()
        timerAnswer.Dispose()
    End Sub
End Class
