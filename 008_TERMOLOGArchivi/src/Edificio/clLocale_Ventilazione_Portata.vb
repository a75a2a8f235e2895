Namespace Edificio
    ''' <summary>
    ''' Classe base per definire una portata
    ''' </summary>
    ''' <remarks>Fondamentale i settaggio delle portate è compresa entro 0.3 - 1.0</remarks>
    <Serializable()> _
     <Xml.Serialization.XmlRootAttribute("LVP")> _
    Public Class clLocale_Ventilazione_Portata
        ''' <summary>
        ''' Identificativo univoco della portata
        ''' E' utilizzato perchè il Nome può cambiare nel corso del tempo
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttributeAttribute("p1")> _
        Public Property GUID As String = ""

        <Xml.Serialization.XmlAttributeAttribute("p2")> _
        Public Property Nome As String = ""

        Public ReadOnly Property NameProperty As Object
            Get
                Return Nome
            End Get
        End Property

        <Xml.Serialization.XmlElementAttribute("out")> _
        Public Property outVENT As New clLocale_OUTPUT_INV_Ventilazione_Portata

        Public Sub New()
            ' Each instance starts with a fresh GUID. ReadXml replaces it only when a GUID element
            ' is present, so an object read without one keeps a newly generated identity.
            GUID = System.Guid.NewGuid.ToString
        End Sub

        ''' <summary>
        ''' The caller passes how many indirect flows the service already has, and the suffix is
        ''' that count plus 1. Example: room L1, heating, 2 existing gives "L1 - Portata Indiretta -
        ''' H - 3". Any other service value returns Nothing.
        ''' </summary>
        Public Shared Function CreaNome_Default_PortataIndiretta(ByVal nomeLocale As String, ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, ByVal nPortateIndiretteQuestoServizio As Integer) As String
            On Error Resume Next
            'E' necessario aggiungere 1.
            'La prima collezione è vuota, poi sarà inserita la terza, la quarta, la quinta...
            Select Case QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    Return nomeLocale & " - Portata Indiretta - H - " & (nPortateIndiretteQuestoServizio + 1).ToString
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    Return nomeLocale & " - Portata Indiretta - C - " & (nPortateIndiretteQuestoServizio + 1).ToString
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    Return nomeLocale & " - Portata Indiretta - V - " & (nPortateIndiretteQuestoServizio + 1).ToString
            End Select
        End Function

        ''' <summary>
        ''' Any service value other than the three listed returns Nothing.
        ''' </summary>
        Public Shared Function CreaNome_Default_PortataDiretta(ByVal nomeLocale As String, ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione) As String
            On Error Resume Next
            Select Case QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    Return nomeLocale & " - Portata Diretta - H"
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    Return nomeLocale & " - Portata Diretta - C"
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    Return nomeLocale & " - Portata Diretta - V"
            End Select
        End Function

        Public Overridable Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' GUID must come before Nome, matching WriteXml. Each element is read only when it is
            ' the current node, so a missing one leaves the value unchanged.
            If reader.Name = "GUID" Then
                GUID = reader.ReadElementString("GUID")
            End If
            If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")

        End Sub

        Public Overridable Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("Nome", Nome)
        End Sub

    End Class

    ''' <summary>
    ''' Classe base per definire la portata di un locale
    ''' </summary>
    ''' <remarks>Fondamentale i settaggio delle portate è compresa entro 0.3 - 1.0</remarks>
    <Serializable()> _
     <Xml.Serialization.XmlRootAttribute("LVP_Out")> _
    Public Class clLocale_OUTPUT_INV_Ventilazione_Portata
        ''' <summary>
        ''' Portata inserita dall'utente prima degli eventuali aggiornamenti causa chiusure Win
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttributeAttribute("o1")> _
        Public Property qvekmn_riferimento As Double
        ''' <summary>
        ''' Portata effettiva espresso come vero fattore di ventilazione sull'etrapolato
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute("o2")> _
        Public qvekmn_effettivo(11) As Double
        ''' <summary>
        ''' qvekmn_effettivo holds twelve values, indexes 0 to 11, which matches the 0 to 11 loops
        ''' in ReadXml and WriteXml.
        ''' </summary>
        <Xml.Serialization.XmlAttributeAttribute("o3")> _
        Public Property qvekmn_effettivo_bve1 As Double
        ''' <summary>
        ''' Coefficiente di intermittenza [0-1] della ventilazione (Cind)
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttributeAttribute("o4")> _
        Public Property Cind As Double = 1

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Both the short tag clip and the class name are accepted. WriteXml writes clip.
            If reader.Name = "clip" OrElse reader.Name = "clLocale_OUTPUT_INV_Ventilazione_Portata" Then
                Dim vuoto As Boolean = reader.IsEmptyElement
                reader.ReadStartElement()

                For i As Integer = 0 To 11
                    If reader.Name = "qv" & i OrElse reader.Name = "qvekmn_effettivo" & i Then qvekmn_effettivo(i) = Val(reader.ReadElementString())
                Next

                If reader.Name = "q1" OrElse reader.Name = "qvekmn_effettivo_bve1" Then qvekmn_effettivo_bve1 = Val(reader.ReadElementString)
                If reader.Name = "q2" OrElse reader.Name = "qvekmn_riferimento" Then qvekmn_riferimento = Val(reader.ReadElementString)
                If reader.Name = "q3" OrElse reader.Name = "Cind" Then Cind = Val(reader.ReadElementString)

                ' Files written when every value was zero, Cind included, hold an empty clip
                ' element. That element has no end tag, so the end tag is consumed only when the
                ' element was not empty and the reader is actually on one.
                If Not vuoto AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clip")

            For i As Integer = 0 To 11
                ' Zero entries are omitted, so on reading they keep whatever value the object
                ' already holds, which is 0 on a new instance.
                If Not qvekmn_effettivo(i) = 0R Then writer.WriteElementString("qv" & i, Str(qvekmn_effettivo(i)))
            Next

            If Not qvekmn_effettivo_bve1 = 0R Then writer.WriteElementString("q1", Str(qvekmn_effettivo_bve1))
            If Not qvekmn_riferimento = 0R Then writer.WriteElementString("q2", Str(qvekmn_riferimento))
            ' Cind defaults to 1, so it is written even when 0, or a saved 0 would reload as 1.
            writer.WriteElementString("q3", Str(Cind))

            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
