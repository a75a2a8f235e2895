Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' An hourly check of one room or window: one clElementoVerificatoValorePrima per hour, named and
    ''' described like the room/window, with the day (Data) the hours start from. Its counts and
    ''' result are those of clVerificaValorePrima.
    ''' </summary>
    <Serializable>
    Public Class clVerificaOraria
        Inherits clVerificaValorePrima

        Public Property Nome As String = String.Empty
        Public Property Descrizione As String = String.Empty
        Public Property Data As Date = Date.MinValue

        Protected Overrides Sub FromXml(reader As XmlReader)
            On Error Resume Next
            MyBase.FromXml(reader)
            If reader.Name = "n" Then Nome = reader.ReadElementString("n")
            If reader.Name = "d" Then Descrizione = reader.ReadElementString("d")
            If reader.Name = "data" Then Data = XmlConvert.ToDateTime(reader.ReadElementString("data"), XmlDateTimeSerializationMode.Unspecified)
        End Sub

        Protected Overrides Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            MyBase.ToXml(writer)
            writer.WriteElementString("n", Nome)
            writer.WriteElementString("d", Descrizione)
            writer.WriteElementString("data", XmlConvert.ToString(Data, XmlDateTimeSerializationMode.Unspecified))
        End Sub

    End Class

End Namespace
