Imports System.Reflection

' The forms share one display, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers, from a WinForms timer on the test's thread, each message box the code shows, so that
''' no test hangs on one. The answers are given in order; the last one repeats.
''' </summary>
Public NotInheritable Class Dialogs
    Implements IDisposable

    ''' <summary>"caption: text" of each message box answered, in order.</summary>
    Public ReadOnly Shown As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 200}
    Private ReadOnly answers As DialogResult()

    Public Sub New(ParamArray answers As DialogResult())
        Me.answers = If(answers.Length = 0, {DialogResult.OK}, answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each box As Form In Application.OpenForms
            ' Under Mono a message box is a form of this name; msgbox_text holds its text.
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible AndAlso box.DialogResult = DialogResult.None Then
                Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                Shown.Add(box.Text + ": " + text)
                box.DialogResult = answers(Math.Min(Shown.Count, answers.Length) - 1)
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
