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

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
