Imports System.Reflection

' Form1 as the Player builds it (Module1.Main), shown, with a way to run its own event handlers.
Public Class PlayerForm
    Implements IDisposable

    Public ReadOnly Form As Form1

    Public Sub New()
        Form = New Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Run(ByVal handler As String)
        Dim m As MethodInfo = GetType(Form1).GetMethod(handler, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        m.Invoke(Form, New Object() {Form, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' Answers every dialog that the code opens (message boxes, confirmations) with the given result,
    ' and counts them.
    Public Answered As Integer
    Private WithEvents Answerer As Timer

    Public Sub Answer(ByVal result As DialogResult)
        Answerer = New Timer With {.Interval = 50, .Tag = result}
        Answerer.Start()
    End Sub

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f IsNot Form AndAlso f.Modal Then
                f.DialogResult = CType(Answerer.Tag, DialogResult)
                Answered += 1
            End If
        Next
    End Sub

    ' Lets the form's timers and events run for a while.
    Public Sub Wait(ByVal milliseconds As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Answerer IsNot Nothing Then Answerer.Stop()
        Form.Dispose()
    End Sub
End Class
