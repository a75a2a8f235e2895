' Holds the data of one opening, a door or a window: its outline as 2D points, height, width, z,
' shape, lambda, glazed percentage, identifiers, ascissa and a dictionary of named quantities.
Namespace TERMOLOG.IG
Public Class cl_Json_Apertura

    Public Property poligono As New List(Of System.Drawing.PointF)

    Public Property Altezza As Double

    Public Property larghezza As Double
    Public Property z As Double
    Public Property forma As e_forma

    ''' <summary>
    ''' The first three members take the implicit values 0, 1 and 2, so the explicit 3 and 4
    ''' continue the sequence without overlapping.
    ''' </summary>
    Public Enum e_forma
        e_rettangolare
        e_circolare
        e_altro
        ' named by part 016 (IG)
        e_rettangolo = 3
        e_rettangolo_arrotondato = 4
    End Enum

    Public Property lambda As Double
    Public Property percvetrata As Double 'percentuale vetrata

    Public Property guid As String

    Public Property nome As String

    Public Property tipo As e_tipo

    Public Enum e_tipo
        e_porta
        e_finestra
    End Enum

    Public Property ascissa As Double

    Public Property quantities As New Dictionary(Of String, Double)

End Class
End Namespace
