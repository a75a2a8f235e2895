' Stand-in for devDept.Eyeshot.Labels.LeaderAndText (continued): whether the label can be picked, and the data the
' program keeps on it.
Namespace devDept.Eyeshot.Labels
    Partial Public Class LeaderAndText
        Public Property Selectable As Boolean = True
        Public Property LabelData As Object

        Public Property FillColor As System.Drawing.Color = System.Drawing.Color.Transparent
    End Class
End Namespace
