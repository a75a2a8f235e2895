' Stand-in for Syncfusion.DocIO.DLS.Border: one side's border line.
Namespace Syncfusion.DocIO.DLS
    Public Class Border
        Public Property BorderType As BorderStyle = BorderStyle.None
        Public Property Color As System.Drawing.Color = System.Drawing.Color.Black
        Public Property LineWidth As Single = 0.5F

        Public Function Clone() As Border
            Return CType(MemberwiseClone(), Border)
        End Function
    End Class
End Namespace
