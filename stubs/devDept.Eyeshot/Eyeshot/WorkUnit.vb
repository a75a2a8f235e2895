' Stand-in for devDept.Eyeshot.WorkUnit: a job the viewport runs (here at once, on the caller's thread).
Namespace devDept.Eyeshot
    Public MustInherit Class WorkUnit
        Public MustOverride Sub DoWork()

        Friend Sub Run()
            DoWork()
        End Sub

        ' The step a unit takes in the model once its work is done (none here; derived units override it).
        Protected Overridable Sub WorkCompleted(model As Environment)
        End Sub

        Friend Sub Completa(model As Environment)
            WorkCompleted(model)
        End Sub
    End Class
End Namespace
