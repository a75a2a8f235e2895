''' <summary>
''' One row keyed by Crono and IDStruttura with two Double inputs. ReadXml and WriteXml handle only
''' its child elements, the collection supplying the enclosing Item element; outEMI is neither
''' written nor read by them.
''' </summary>
<Serializable(), Xml.Serialization.XmlRoot("StrutturaAnnegata")> Public Class cl_Ramificazione_StrutturaAnnegata
     
    Public Property Crono As Integer
    Public Property IDStruttura As Integer
    Public Property ProfonditaPosa As Double
    Public Property PercentualeCarico As Double

    Public Property outEMI As New cl_Ramificazione_OUTPUT_StrutturaAnnegata

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        ' Each check looks at the current node once, so fields must arrive in this order; a
        ' missing one keeps its current value.
        If reader.Name = "Crono" Then Crono = Val(reader.ReadElementString("Crono"))
        If reader.Name = "IDStruttura" Then IDStruttura = Val(reader.ReadElementString("IDStruttura"))
        If reader.Name = "ProfonditaPosa" Then ProfonditaPosa = Val(reader.ReadElementString("ProfonditaPosa"))
        If reader.Name = "PercentualeCarico" Then PercentualeCarico = Val(reader.ReadElementString("PercentualeCarico"))
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' Written even when zero, so an Item element always has content.
        writer.WriteElementString("Crono", Str(Crono))
        writer.WriteElementString("IDStruttura", Str(IDStruttura))
        If ProfonditaPosa <> 0 Then writer.WriteElementString("ProfonditaPosa", Str(ProfonditaPosa))
        If PercentualeCarico <> 0 Then writer.WriteElementString("PercentualeCarico", Str(PercentualeCarico))
    End Sub
End Class
