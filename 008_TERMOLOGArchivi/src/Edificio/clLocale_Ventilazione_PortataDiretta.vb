Imports RensaTra

Namespace Edificio

    ''' <summary>
    ''' Portata diretta correlata ad una zona termica
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    <Xml.Serialization.XmlRootAttribute("LVPD")> _
    Public Class clLocale_Ventilazione_PortataDiretta
        Inherits clLocale_Ventilazione_Portata
        Implements ICloneable

        ''' <summary>
        ''' Indica se il flusso proviene da un serramento o da altra portata diretta
        ''' False se proviene da serramento
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttributeAttribute("pd1")> _
        Public Property boolFlussoEspulsoAmbienteNon As Boolean = False

        <Xml.Serialization.XmlAttributeAttribute("pd2")> _
        Public Property IDZNR_Serra As Integer

        ''' <summary>
        ''' La gestione della meccanica prevede la gestione della meccanica su TUTTI gli ambienti e passare dall'ambiente schieramneto al punto t di controllo
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute("mec")> _
        Public Property PortataMeccanica As New clLocale_Ventilazione_PortataMeccanica

        <Xml.Serialization.XmlElement("out_d")> _
        Public Property outVENT_Dir As New clLocale_OUTPUT_INV_Ventilazione_PortataDiretta


        Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Both the short and the long tag are accepted. WriteXml always writes the short form
            ' pd.
            If reader.Name = "pd" OrElse reader.Name = "PortataDiretta" Then
                reader.ReadStartElement()
                MyBase.ReadXml(reader)
                ' Each optional element is read only when it is the current node. A missing one
                ' keeps its current value, and the reads must follow the order WriteXml uses.
                If reader.Name = "p1" OrElse reader.Name = "boolFlussoEspulsoAmbienteNon" Then boolFlussoEspulsoAmbienteNon = CBool(reader.ReadElementString)
                ' Val turns non-numeric text into 0, so a bad value loads as 0.
                If reader.Name = "p2" OrElse reader.Name = "IDZNR_Serra" Then IDZNR_Serra = CInt(Val(reader.ReadElementString))
                ' These three nested blocks each return without reading when their tag is not the
                ' current node.
                PortataMeccanica.ReadXml(reader)
                MyBase.outVENT.ReadXml(reader)
                outVENT_Dir.ReadXml(reader)
                If reader.Name = "pd" OrElse reader.Name = "PortataDiretta" Then reader.ReadEndElement()
            End If
        End Sub

        Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("pd")
            MyBase.WriteXml(writer)
            ' Str formats numbers with a period as decimal separator regardless of culture, and
            ' Val reads the period back, so the round trip does not depend on locale.
            writer.WriteElementString("p1", Str(boolFlussoEspulsoAmbienteNon))
            writer.WriteElementString("p2", Str(IDZNR_Serra))
            PortataMeccanica.WriteXml(writer)
            MyBase.outVENT.WriteXml(writer)
            outVENT_Dir.WriteXml(writer)

            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Serializzatore.Serializzatore.Clone(Me, GetType(clLocale_Ventilazione_PortataDiretta))
        End Function

    End Class

End Namespace
