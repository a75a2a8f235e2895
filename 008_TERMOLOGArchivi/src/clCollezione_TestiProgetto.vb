''' <summary>
''' Contiene la collezione dei testi predefiniti per rod progetto
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("TestiProgetti")> Public Class clCollezione_TestiProgetto
    Inherits List(Of clTestiProgetto)
End Class
