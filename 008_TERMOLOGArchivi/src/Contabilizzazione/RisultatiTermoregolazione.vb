Imports System.Xml.Serialization

Namespace Contabilizzazione
    ''' <summary>
    ''' Struttura per indicare i risultati della termoregolazione
    ''' </summary>
    <Serializable()>
    <XmlRoot("RisTermoregolazione")>
    Public Class RisultatiTermoregolazione
        Implements ICloneable

        ''' <summary>
        ''' Gradienti elaborati per l'impianto termico (°C)
        ''' </summary>
        <XmlAttribute("x1")>
        Public Property G As Double
        ''' <summary>
        ''' Andamento delle temperature medie (°C)
        ''' </summary>
        <XmlAttribute("x2")>
        Public Property H As Double
        ''' <summary>
        ''' Quota liquidabile da imputare ad un determinato consumo (il consumo viene salvato esternamente a questa classe)
        ''' </summary>
        <XmlAttribute("x3")>
        Public Property Q As Double

        ''' <summary>
        ''' XmlSerializer needs a parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Q is left at 0 and must be set separately.
        ''' </summary>
        Public Sub New(ByVal _G As Double, _H As Double)
            Me.G = _G
            Me.H = _H
        End Sub

        ''' <summary>
        ''' Copies through a serialisation round trip, so only G, H and Q carry over. They are
        ''' stored under the attribute names x1, x2 and x3.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(RisultatiTermoregolazione))
        End Function
    End Class
End Namespace
