''' <summary>
''' Holds an XML-serializable tree: a list of bridges, each with a list of locales, each with a list
''' of dispersion entries that pair a dispersion's code and name with a bridge code and a value L.
''' The short tag names x1 to x4 define the XML shape, so renaming or swapping them changes which
''' stored documents deserialize correctly.
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("CalcoloAssPonti")>
Public Class CalcoloAssPonti
    <Xml.Serialization.XmlElement("x1")> Public Ponti As List(Of AssPonti)
    <Serializable(), Xml.Serialization.XmlRoot("AssPonti")>
    Public Class AssPonti
        <Xml.Serialization.XmlAttribute("x1")> Public Nome As String
        <Xml.Serialization.XmlElement("x2")> Public Locali As List(Of AssPontiLocale)
    End Class
    <Serializable(), Xml.Serialization.XmlRoot("AssPontiLocale")>
    Public Class AssPontiLocale
        <Xml.Serialization.XmlAttribute("x1")> Public Nome As String
        <Xml.Serialization.XmlAttribute("x2")> Public ZR As String
        <Xml.Serialization.XmlAttribute("x3")> Public UI As String
        <Xml.Serialization.XmlElement("x4")> Public Dispersioni As List(Of Dispersione_AssPonti)
    End Class
    <Serializable(), Xml.Serialization.XmlRoot("Dispersione_AssPonti")>
    Public Class Dispersione_AssPonti
        <Xml.Serialization.XmlAttribute("x1")> Public Codice As String
        <Xml.Serialization.XmlAttribute("x2")> Public Nome As String
        <Xml.Serialization.XmlAttribute("x3")> Public Ponte As String
        <Xml.Serialization.XmlAttribute("x4")> Public L As Double
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create instances while reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Codice and Nome come from disp, while Ponte takes ponte's Codice and L takes ponte's
        ''' AreaLorda.
        ''' </summary>
        Public Sub New(disp As Termolog.Archivi.Edificio.clDispersione_11300, ponte As Termolog.Archivi.Edificio.clDispersione_11300)
            With disp
                Me.Codice = .Codice
                Me.Nome = .nome
            End With
            With ponte
                Me.Ponte = .Codice
                Me.L = .AreaLorda
            End With
        End Sub
    End Class
End Class
