' Stand-in for devDept.Eyeshot.Model (continued): runs a work unit (a file writer) at once.
Namespace devDept.Eyeshot
    Partial Public Class Model
        Public Sub StartWork(work As WorkUnit)
            work.Run()
        End Sub
    End Class
End Namespace
