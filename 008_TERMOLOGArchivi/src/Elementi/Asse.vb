' Describes one chart axis: its name, start and end values, number of divisions, labelled tick
' values and a logarithmic flag. Grafica sets how the axis lines are drawn, and the constructor
' defaults it to a silver, 1-width dotted line.
Namespace Elementi
Public Class Asse

    Public Nome As String

    Public vStart As Double

    Public vEnd As Double

    Public Divisioni As Integer

    Public DivisioniV As New List(Of Valore)

    Public Logaritmico As Boolean

    Public Grafica As Grafica

    Public Sub New()
        Grafica = New Grafica(Color.Silver, 1, Drawing2D.DashStyle.Dot)
    End Sub

    Public Class Valore
        Public Val1 As Single
        Public Val2 As String

        ''' <summary>
        ''' Returns the label rather than the number, so list controls and string conversions show
        ''' the text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Val2
        End Function

        Public Sub New(ByVal ValoreNumero As Single, ByVal ValoreStringa As String)
            Val1 = ValoreNumero
            Val2 = ValoreStringa
        End Sub

    End Class

End Class
End Namespace
