' Holds a building's pre-intervention state (unit and appurtenance counts, energy class, winter
' and summer quality indicators, and which of six services are present) and writes it to XML or
' reads it back. Two XML forms exist: the XmlSerializer attributes map properties to "a1".."a16",
' while ReadXml and WriteXml use readable names such as "UI" and "RISC". The two forms are not
' interchangeable, so data must be read back by the same path that wrote it. Clone goes through
' the serializer helper, so only serialized properties carry over.
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra

<System.Serializable()>
<XmlRoot("AnteOperam")>
Public Class clAnteOperam
    Implements ICloneable

    <XmlAttribute("a1")>
    Public Property NrUI As Integer = 1

    <XmlAttribute("a2")>
    Public Property NrPertinenze As Integer = 0

    <XmlAttribute("a3")>
    Public Property Classe As clCertificazione_Immagini_Legge90.E_CLASSE = clCertificazione_Immagini_Legge90.E_CLASSE.G

    <XmlAttribute("a4")>
    Public Property QualitàInverno As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso

    <XmlAttribute("a5")>
    Public Property QualitàEstate As clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso

    <XmlAttribute("a11")>
    Public Property RISC_Presente As Boolean = True

    <XmlAttribute("a12")>
    Public Property ACS_Presente As Boolean = True

    <XmlAttribute("a13")>
    Public Property RAFF_Presente As Boolean = False

    <XmlAttribute("a14")>
    Public Property VENT_Presente As Boolean = False

    <XmlAttribute("a15")>
    Public Property ILL_Presente As Boolean = False

    <XmlAttribute("a16")>
    Public Property TRA_Presente As Boolean = False

    ''' <summary>
    ''' Runs only when the reader sits on an AnteOperam element. A conversion that throws is skipped
    ''' under On Error Resume Next, so that property keeps its previous value.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next

        If reader.Name = "AnteOperam" Then
            NrUI = CInt(reader.GetAttribute("UI"))
            NrPertinenze = CInt(reader.GetAttribute("Pert"))
            ' Val gives 0 for text that is missing or not numeric, so a bad value becomes enum
            ' value 0 and does not raise an error.
            Classe = CType(CInt(Val(reader.GetAttribute("Cl"))), clCertificazione_Immagini_Legge90.E_CLASSE)
            QualitàInverno = CType(CInt(Val(reader.GetAttribute("Qinv"))), clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE)
            QualitàEstate = CType(CInt(Val(reader.GetAttribute("Qest"))), clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE)

            ' The service flags are only overwritten when their attribute exists, so input without
            ' them keeps the defaults. ReadStartElement later calls MoveToContent, which returns
            ' the reader from the attribute to the element.
            If reader.MoveToAttribute("RISC") Then RISC_Presente = CBool(reader.GetAttribute("RISC"))
            If reader.MoveToAttribute("ACS") Then ACS_Presente = CBool(reader.GetAttribute("ACS"))
            If reader.MoveToAttribute("RAFF") Then RAFF_Presente = CBool(reader.GetAttribute("RAFF"))
            If reader.MoveToAttribute("VENT") Then VENT_Presente = CBool(reader.GetAttribute("VENT"))
            If reader.MoveToAttribute("ILL") Then ILL_Presente = CBool(reader.GetAttribute("ILL"))
            If reader.MoveToAttribute("TRA") Then TRA_Presente = CBool(reader.GetAttribute("TRA"))

            ' For an empty element, this step alone moves past it. For a start tag followed
            ' directly by its end tag, the next check consumes that end tag too.
            reader.ReadStartElement("AnteOperam")
            If reader.Name = "AnteOperam" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        ' Enums are written as their integer values, and flags are written with Str, in the form
        ' that ReadXml converts back with Val and CBool.
        writer.WriteStartElement("AnteOperam")
        writer.WriteAttributeString("UI", CStr(NrUI))
        writer.WriteAttributeString("Pert", CStr(NrPertinenze))
        writer.WriteAttributeString("Cl", CStr(CInt(Classe)))
        writer.WriteAttributeString("Qinv", CStr(CInt(QualitàInverno)))
        writer.WriteAttributeString("Qest", CStr(CInt(QualitàEstate)))

        writer.WriteAttributeString("RISC", Str(RISC_Presente))
        writer.WriteAttributeString("ACS", Str(ACS_Presente))
        writer.WriteAttributeString("RAFF", Str(RAFF_Presente))
        writer.WriteAttributeString("VENT", Str(VENT_Presente))
        writer.WriteAttributeString("ILL", Str(ILL_Presente))
        writer.WriteAttributeString("TRA", Str(TRA_Presente))
        writer.WriteEndElement()

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return Serializzatore.Serializzatore.Clone(Me, GetType(clAnteOperam))
    End Function

End Class
