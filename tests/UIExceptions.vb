Imports System.Reflection
Imports System.Threading
Imports Xunit.Sdk

''' <summary>
''' An exception thrown in a form's event handler goes to Application.ThreadException. When no
''' one handles that event, Mono (not interactive under the test host) prints the exception and
''' calls Application.Exit: the WM_QUIT it posts stays in the test thread's queue and ends the
''' next modal dialog that thread opens, in whichever later test, with Cancel. Every test runs
''' with a handler instead, and what it catches fails the test that threw it.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class UIExceptions
    Inherits BeforeAfterTestAttribute

    Public Shared ReadOnly Caught As New List(Of Exception)

    Private Shared Sub OnThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Caught.Add(e.Exception)
    End Sub

    Public Overrides Sub Before(ByVal methodUnderTest As MethodInfo)
        Caught.Clear()
        AddHandler Application.ThreadException, AddressOf OnThreadException
    End Sub

    Public Overrides Sub After(ByVal methodUnderTest As MethodInfo)
        RemoveHandler Application.ThreadException, AddressOf OnThreadException
        If Caught.Count > 0 Then
            Dim ex As Exception = Caught(0)
            Caught.Clear()
            Throw New InvalidOperationException("Exception in a form's event handler during the test", ex)
        End If
    End Sub

End Class
