' Holds one plant entry (solar thermal, photovoltaic, cogenerator, biomass or combustion
' generator, or heat pump) with its power or panel area and its cadastral identifiers. It maps the
' plant type to two integer codes, builds combo entries from the enum descriptions, and formats a
' one-line description. ReadXml and WriteXml use the same short attribute names as the
' XmlAttribute declarations, so both paths store the same data.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.ComponentModel


Namespace Progetto
<Serializable()>
Public Class clImpiantoFER
    Implements ICloneable
    ''' <summary>
    ''' Values run from 0 in declaration order, and WriteXml stores the number, so inserting or
    ''' reordering members changes how saved files are read. The Description text is what
    ''' GetListaTipi and ToString display.
    ''' </summary>
    Public Enum TipoImpiantoFER
        <Description("Solare termico")>
        Solare = 0

        <Description("Cogeneratore a Biomassa solida")>
        Coge_Solida

        <Description("Cogeneratore a Biomassa liquida")>
        Coge_Liquida

        <Description("Generatore a biomassa")>
        Biomassa

        <Description("Pompa di calore a Gas naturale")>
        Pdc_Gas

        <Description("Pompa di calore a Energia elettrica")>
        Pdc_Elettrica

        <Description("Generatore a combustione a Biomassa solida")>
        Combustione_Solida

        <Description("Generatore a combustione a Biomassa liquida")>
        Combustione_Liquida

        <Description("Fotovoltaico")>
        Fotovoltaico
    End Enum

    <XmlAttribute("i1")>
    Public Property Nome As String

    <XmlAttribute("i2")>
    Public Property Tipo As TipoImpiantoFER

    ''' <summary>
    ''' Panel plants are sized by area rather than power, so ToString prints Superficie in m² for
    ''' them and Potenza in kW for all others.
    ''' </summary>
    Public ReadOnly Property IsPannello As Boolean
        Get
            Return Tipo = Progetto.clImpiantoFER.TipoImpiantoFER.Solare OrElse Tipo = Progetto.clImpiantoFER.TipoImpiantoFER.Fotovoltaico
        End Get
    End Property

    ''' <summary>
    ''' Collapses the solid and liquid variants into one code, so Coge_Liquida and Coge_Solida both
    ''' give 2. A Tipo outside the enum, such as one read from a malformed file, falls to 0.
    ''' </summary>
    Public ReadOnly Property TipoImpianto As Integer
        Get
            Select Case Tipo

                Case Progetto.clImpiantoFER.TipoImpiantoFER.Solare
                    Return 1
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Coge_Solida, TipoImpiantoFER.Coge_Liquida
                    Return 2
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Biomassa
                    Return 3
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Pdc_Gas, TipoImpiantoFER.Pdc_Elettrica
                    Return 4
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Combustione_Solida, TipoImpiantoFER.Combustione_Liquida
                    Return 5
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Fotovoltaico
                    Return 6

                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Groups by fuel rather than by plant kind: Coge_Solida, Biomassa and Combustione_Solida share
    ''' 6, while Coge_Liquida and Combustione_Liquida share 7.
    ''' </summary>
    Public ReadOnly Property TipoVettoreEnergetico As Integer
        Get
            Select Case Tipo

                Case Progetto.clImpiantoFER.TipoImpiantoFER.Solare
                    Return 12
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Coge_Solida, TipoImpiantoFER.Biomassa, Progetto.clImpiantoFER.TipoImpiantoFER.Combustione_Solida
                    Return 6
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Coge_Liquida, TipoImpiantoFER.Combustione_Liquida
                    Return 7
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Pdc_Gas
                    Return 1
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Pdc_Elettrica
                    Return 8
                Case Progetto.clImpiantoFER.TipoImpiantoFER.Fotovoltaico
                    Return 13
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    <XmlAttribute("i3")>
    Public Property Potenza As Single

    <XmlAttribute("i4")>
    Public Property Superficie As Single

    <XmlAttribute("x1")>
    Public Property SezUrbana As String = ""

    <XmlAttribute("x2")>
    Public Property Foglio As String = ""

    <XmlAttribute("x3")>
    Public Property Particella As String = ""

    <XmlAttribute("x4")>
    Public Property Subalterno As String = ""

    ''' <summary>
    ''' Walks every enum value in declaration order and gives each one a combo entry whose Id is the
    ''' numeric value and whose Text is its Description. On Error Resume Next skips a failing step
    ''' without stopping the list.
    ''' </summary>
    Public Shared Function GetListaTipi() As List(Of TERMOLOG.Strumenti.clElementoCombo)
        On Error Resume Next
        Dim out As New List(Of TERMOLOG.Strumenti.clElementoCombo)
        Dim elem As TERMOLOG.Strumenti.clElementoCombo
        Dim le As IEnumerator = [Enum].GetValues(GetType(TipoImpiantoFER)).GetEnumerator
        While le.MoveNext
            Dim tipoimp As TipoImpiantoFER = le.Current
            elem = New TERMOLOG.Strumenti.clElementoCombo
            elem.Text = Globale.GetEnumDescription(tipoimp)
            elem.Id = tipoimp
            out.Add(elem)
        End While

        If (TypeOf le Is IDisposable) Then
            TryCast(le, IDisposable).Dispose()
        End If
        Return out
    End Function

    Public Overloads Function ToString(ByVal comune As String, ByVal prov As String) As String
        ' N2 uses the current culture. For example, a Solare entry with Superficie 12.5 gives
        ' "12.50m²" in an English culture.
        Dim PP As String = IIf(IsPannello, Superficie.ToString("N2") + "m²", Potenza.ToString("N2") + "kW")
        Return String.Format("{0}, {1}, {2} ({3}), sezione {4}, foglio {5}, particella {6}, subalterno {7}", Globale.GetEnumDescription(Tipo), PP, comune, prov, SezUrbana, Foglio, Particella, Subalterno)
    End Function

    ''' <summary>
    ''' Val parses the period decimals that XmlConvert writes. An absent x attribute makes
    ''' GetAttribute return Nothing, which replaces the "" default.
    ''' </summary>
    Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        Nome = reader.GetAttribute("i1")
        Tipo = Val(reader.GetAttribute("i2"))
        Potenza = Val(reader.GetAttribute("i3"))
        Superficie = Val(reader.GetAttribute("i4"))
        SezUrbana = reader.GetAttribute("x1")
        Foglio = reader.GetAttribute("x2")
        Particella = reader.GetAttribute("x3")
        Subalterno = reader.GetAttribute("x4")
    End Sub

    ''' <summary>
    ''' Tipo is converted to its numeric string, which ReadXml turns back into the enum with Val.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteAttributeString("i1", Nome)
        writer.WriteAttributeString("i2", Tipo)
        writer.WriteAttributeString("i3", XmlConvert.ToString(Potenza))
        writer.WriteAttributeString("i4", XmlConvert.ToString(Superficie))
        writer.WriteAttributeString("x1", SezUrbana)
        writer.WriteAttributeString("x2", Foglio)
        writer.WriteAttributeString("x3", Particella)
        writer.WriteAttributeString("x4", Subalterno)
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clImpiantoFER))
    End Function
End Class
End Namespace
