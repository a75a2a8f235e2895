Imports System.Reflection
Imports System.Windows.Forms

<Assembly: Chiusura>

' The tests' housekeeping, once for the assembly: the windows the tests open (the main window is My.Forms' one, shared by
' them) are disposed when the runner unloads the tests' domain, and what they left behind is finalized there, while the
' display is still up; else Mono's finalizers of their double buffers and tool strip hosts fail in the unloading domain
' and the run ends without its summary.
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class Chiusura
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared registrata As Boolean

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        If registrata Then Return
        registrata = True
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf Chiudi
    End Sub

    Private Shared Sub Chiudi(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Dim forms = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        For Each c In forms.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            TryCast(c.GetValue(forms), Form)?.Dispose()
        Next
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
