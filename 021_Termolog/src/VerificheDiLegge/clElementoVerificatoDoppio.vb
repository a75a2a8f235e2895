Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' A checked item with a second condition: either a second limit on the same value (Limite2,
    ''' Verificato2) or a second value with its own description, unit and limit (Descrizione2 ...).
    ''' </summary>
    <Serializable>
    Public Class clElementoVerificatoDoppio
        Inherits clElementoVerificato

        Public Property Descrizione2 As String = String.Empty
        Public Property Valore2 As Double = Double.NaN
        Public Property Limite2 As Double = Double.NaN
        Public Property Um2 As String = String.Empty
        Public Property Verificato2 As Boolean = False
        Public Property VerificaOK2 As Boolean = False

        Protected Overrides Sub FromXml(reader As XmlReader)
            On Error Resume Next
            MyBase.FromXml(reader)
            If reader.Name = "d2" Then Descrizione2 = reader.ReadElementString("d2")
            If reader.Name = "v2" Then Valore2 = XmlConvert.ToDouble(reader.ReadElementString("v2"))
            If reader.Name = "l2" Then Limite2 = XmlConvert.ToDouble(reader.ReadElementString("l2"))
            If reader.Name = "um2" Then Um2 = reader.ReadElementString("um2")
            If reader.Name = "ok2" Then Verificato2 = XmlConvert.ToBoolean(reader.ReadElementString("ok2"))
            If reader.Name = "vok2" Then VerificaOK2 = XmlConvert.ToBoolean(reader.ReadElementString("vok2"))
        End Sub

        Protected Overrides Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            MyBase.ToXml(writer)
            If Not String.IsNullOrEmpty(Descrizione2) Then writer.WriteElementString("d2", Descrizione2)
            writer.WriteElementString("v2", XmlConvert.ToString(Valore2))
            writer.WriteElementString("l2", XmlConvert.ToString(Limite2))
            If Not String.IsNullOrEmpty(Um2) Then writer.WriteElementString("um2", Um2)
            writer.WriteElementString("ok2", XmlConvert.ToString(Verificato2))
            writer.WriteElementString("vok2", XmlConvert.ToString(VerificaOK2))
        End Sub

    End Class

End Namespace
