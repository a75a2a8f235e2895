' Stand-in for devDept.Eyeshot.WorkUnit: a job the viewport runs (here at once, on the caller's thread).
Namespace devDept.Eyeshot
    Public MustInherit Class WorkUnit
        Protected MustOverride Sub DoWork()

        Friend Sub Run()
            DoWork()
        End Sub
    End Class
End Namespace
