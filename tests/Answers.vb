' The tests' windows share one WinForms driver: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal windows that a test's code opens, as a user would: each tick of a timer, which
''' runs inside their message loops, takes the next step on the topmost one, or closes it when no
''' step is left.
''' </summary>
Friend Class Answers
    Implements IDisposable
    Private ReadOnly steps As Queue(Of Action(Of Form))
    Private WithEvents ticker As New Timer With {.Interval = 150}

    Sub New(ByVal ParamArray answerSteps() As Action(Of Form))
        steps = New Queue(Of Action(Of Form))(answerSteps)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If top Is Nothing Then Return
        top.BeginInvoke(If(steps.Count > 0, steps.Dequeue(), Sub(f As Form) f.Close()), top)
    End Sub

    ''' <summary>The step that types a path into a save dialog and saves.</summary>
    Shared Function SaveAs(ByVal path As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   dialog.Controls.OfType(Of ComboBox).First(Function(c) c.Text.Contains(".")).Text = path
                   dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class
