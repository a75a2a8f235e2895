Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' A checked item that also keeps the value before the change (or the raw value the checked one
    ''' comes from, e.g. the hourly operative temperature beside its distance from the design value).
    ''' </summary>
    <Serializable>
    Public Class clElementoVerificatoValorePrima
        Inherits clElementoVerificato

        Public Property ValorePrima As Double = Double.NaN

        Protected Overrides Sub FromXml(reader As XmlReader)
            On Error Resume Next
            MyBase.FromXml(reader)
            If reader.Name = "vp" Then ValorePrima = XmlConvert.ToDouble(reader.ReadElementString("vp"))
        End Sub

        Protected Overrides Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            MyBase.ToXml(writer)
            writer.WriteElementString("vp", XmlConvert.ToString(ValorePrima))
        End Sub

    End Class

End Namespace
