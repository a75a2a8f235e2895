' Stand-in for devDept.Eyeshot.WorkCompletedEventArgs: the work unit that has finished.
Namespace devDept.Eyeshot
    Public Class WorkCompletedEventArgs
        Inherits EventArgs

        Public ReadOnly Property WorkUnit As WorkUnit

        Public Sub New(work As WorkUnit)
            WorkUnit = work
        End Sub
    End Class
End Namespace
