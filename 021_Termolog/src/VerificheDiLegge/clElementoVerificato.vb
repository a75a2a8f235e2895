Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' One checked item of a law check: the computed value, its limit, the unit, whether it passed
    ''' (Verificato) and whether the check could be made at all (VerificaOK). It writes itself as one
    ''' "elV" element inside the "elementi" list of clVerifica.
    ''' </summary>
    <Serializable>
    Public Class clElementoVerificato

        Public Property Tag As String = String.Empty
        Public Property Nome As String = String.Empty
        Public Property Descrizione As String = String.Empty
        Public Property Valore As Double = Double.NaN
        Public Property Limite As Double = Double.NaN
        Public Property Um As String = String.Empty
        Public Property Verificato As Boolean = False
        Public Property VerificaOK As Boolean = False

        ''' <summary>
        ''' True when both the value and its limit are numbers (a NaN on either side means the check
        ''' could not be computed).
        ''' </summary>
        Public ReadOnly Property NotNaN As Boolean
            Get
                Return Not Double.IsNaN(Valore) AndAlso Not Double.IsNaN(Limite)
            End Get
        End Property

        Public ReadOnly Property Verificato_ToString As String
            Get
                Return If(Verificato, "SI", "NO")
            End Get
        End Property

        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            reader.ReadStartElement("elV")
            FromXml(reader)
            ' skips what an older or newer form may hold, up to the closing tag
            While reader.NodeType <> XmlNodeType.EndElement AndAlso Not reader.EOF
                reader.Skip()
            End While
            reader.ReadEndElement()
        End Sub

        Protected Overridable Sub FromXml(reader As XmlReader)
            On Error Resume Next
            If reader.Name = "t" Then Tag = reader.ReadElementString("t")
            If reader.Name = "n" Then Nome = reader.ReadElementString("n")
            If reader.Name = "d" Then Descrizione = reader.ReadElementString("d")
            If reader.Name = "v" Then Valore = XmlConvert.ToDouble(reader.ReadElementString("v"))
            If reader.Name = "l" Then Limite = XmlConvert.ToDouble(reader.ReadElementString("l"))
            If reader.Name = "um" Then Um = reader.ReadElementString("um")
            If reader.Name = "ok" Then Verificato = XmlConvert.ToBoolean(reader.ReadElementString("ok"))
            If reader.Name = "vok" Then VerificaOK = XmlConvert.ToBoolean(reader.ReadElementString("vok"))
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("elV")
            ToXml(writer)
            writer.WriteEndElement()
        End Sub

        Protected Overridable Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            If Not String.IsNullOrEmpty(Tag) Then writer.WriteElementString("t", Tag)
            If Not String.IsNullOrEmpty(Nome) Then writer.WriteElementString("n", Nome)
            If Not String.IsNullOrEmpty(Descrizione) Then writer.WriteElementString("d", Descrizione)
            writer.WriteElementString("v", XmlConvert.ToString(Valore))
            writer.WriteElementString("l", XmlConvert.ToString(Limite))
            If Not String.IsNullOrEmpty(Um) Then writer.WriteElementString("um", Um)
            writer.WriteElementString("ok", XmlConvert.ToString(Verificato))
            writer.WriteElementString("vok", XmlConvert.ToString(VerificaOK))
        End Sub

    End Class

End Namespace
