' Stand-in for devDept.Eyeshot.Labels.LeaderAndText (continued): where the text sits on its leader point.
Namespace devDept.Eyeshot.Labels
    Partial Public Class LeaderAndText
        Public Property Alignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.BottomLeft
    End Class
End Namespace
