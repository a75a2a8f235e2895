' Holds one material record that XmlSerializer writes as short attributes. Two derived flags are
' computed from the index values and are left out of the XML.
Imports System.Xml.Serialization
Namespace CAM
    <Serializable>
    Public Class MaterialeCAM
        <XmlAttribute("id")>
        Public Property ID As Integer
        <XmlAttribute("n")>
        Public Property Nome As String
        <XmlAttribute("c")>
        Public Property CategoriaCAM As Integer
        <XmlAttribute("p")>
        Public Property Peso As Single
        <XmlAttribute("r1")>
        Public Property IndiceRiciclo As Single
        <XmlAttribute("r2")>
        Public Property IndiceRiciclabilità As Single
        <XmlAttribute("s")>
        Public Property Strutturale As Boolean


        <XmlIgnore()>
        ReadOnly Property Riciclato As Boolean
            Get
                ' Any positive index counts as recycled. Zero or a negative value does not. The
                ' same rule applies to Riciclabile.
                Return IndiceRiciclo > 0
            End Get
        End Property
        <XmlIgnore()>
        ReadOnly Property Riciclabile As Boolean
            Get
                Return IndiceRiciclabilità > 0
            End Get
        End Property

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor. Any attribute missing from a file
        ''' keeps the default set here, such as category 23 and Strutturale True.
        ''' </summary>
        Public Sub New()
            ID = 0
            Nome = String.Empty
            CategoriaCAM = 23
            Peso = 0
            IndiceRiciclo = 0
            IndiceRiciclabilità = 0
            Strutturale = True
        End Sub

    End Class
End Namespace
