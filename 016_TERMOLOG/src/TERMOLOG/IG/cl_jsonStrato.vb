' Holds one layer: material name, thickness, layer kind, identifiers, and physical properties of
' the material such as conductivity, specific heat, density, Young's modulus and Poisson's ratio.
Namespace TERMOLOG.IG
Public Class cl_jsonStrato

    Public Property materiale As String

    Public Property spessore As Double

    Public Property tipo As e_tipo


    Public Enum e_tipo
        ''' <summary>
        ''' e_solido has the value 0, so a layer whose tipo is never set counts as solid.
        ''' </summary>
        e_solido
        e_aria_ventilato
        e_aria
        e_ignoto
    End Enum

    Public Property guid As String

    Public Property nome As String
    Public Property lambda As Double 'Conduttività(materiale)
    Public Property Cp As Double 'Calore specifico(materiale)
    Public Property Dens As Double 'Densità(materiale)
    Public Property UvR As Double
    Public Property LvR As Double
    Public Property Pv As Double
    Public Property E As Double 'modulo di Young
    Public Property G As Double
    Public Property Nu As Double 'coefficiente di Poisson
    Public Property Alfa As Double 'coefficente di dilatazione termica mm/(m*k)

End Class
End Namespace
