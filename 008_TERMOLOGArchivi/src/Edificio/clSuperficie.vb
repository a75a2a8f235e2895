' Keeps one area value for each TIPO_SUP member in a dictionary that starts with every value at
' zero, and SuperficieTotale adds the values together. The values are stored in XML as attributes
' s0 to s5 of a single Superfici element, where each number is the enum value.
Imports System.Xml.Serialization
Imports System.Xml
Namespace Edificio
<Serializable()> <XmlRoot("Sup")> Public Class clSuperficie


    Public Enum TIPO_SUP
        Parete_Esterno = 0
        Parete_ZNR = 1
        Pavimento_Esterno = 2
        Pavimento_ZNR = 3
        Coperture_Esterno = 4
        Coperture_ZNR = 5
    End Enum

    Public ReadOnly Property SuperficieTotale() As Double
        Get
            Dim CMQ_SP As Double = 0
            For Each superficie As Double In Superfici.Values
                CMQ_SP += superficie
            Next
            Return CMQ_SP
        End Get
    End Property

    <XmlIgnore()> Public ReadOnly Property Superfici() As Dictionary(Of TIPO_SUP, Double)
        Get
            Return _Superfici
        End Get
    End Property
    Private _Superfici As Dictionary(Of TIPO_SUP, Double)
    ''' <summary>
    ''' Every enum member is added up front, so ReadXml can assign through Item and SuperficieTotale
    ''' can sum without a missing key.
    ''' </summary>
    Private Sub InitSuperfici()
        On Error Resume Next
        _Superfici = New Dictionary(Of TIPO_SUP, Double)
        For Each superficie As TIPO_SUP In [Enum].GetValues(GetType(TIPO_SUP))
            Superfici.Add(superficie, 0)
        Next
    End Sub


    Public Sub New()
        InitSuperfici()
    End Sub

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        If (reader.Name = ("Superfici")) Then
            ' Resetting first means a kind absent from the attributes ends up as 0, not as a value
            ' left from before.
            InitSuperfici()
            For Each superficie As TIPO_SUP In [Enum].GetValues(GetType(TIPO_SUP))
                ' Val gives 0 for an empty or non-numeric string, and it reads the
                ' culture-independent format that Str writes.
                Superfici.Item(superficie) = Val(reader.GetAttribute("s" & CInt(superficie).ToString))
            Next

            reader.ReadStartElement("Superfici")

            If (reader.Name = "Superfici") AndAlso (reader.NodeType = XmlNodeType.EndElement) Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Superfici")
        For Each item As KeyValuePair(Of TIPO_SUP, Double) In Superfici
            ' Str always uses a period as the decimal separator and puts a leading space before
            ' non-negative values, so 12.5 is written as " 12.5".
            writer.WriteAttributeString("s" & CInt(item.Key).ToString, Str(item.Value))
        Next
        writer.WriteEndElement()
    End Sub
End Class
End Namespace
