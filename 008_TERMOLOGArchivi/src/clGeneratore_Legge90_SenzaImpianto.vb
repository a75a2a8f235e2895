Imports TERMOLOG.Archivi.cl_CentraleTermica

''' <summary>
''' Generator given to a plant of a building without its own: a methane generator of efficiency
''' EtaGn, whose fuel is counted with the lower calorific value passed in.
''' </summary>
<Serializable()> Public Class clGeneratore_Legge90_SenzaImpianto
    Inherits clGeneratoreBase_XML

    Public EtaGn As Double = 1
    Public PUtileNominale As Double

    Public Sub New(_folderTemp As String, _GUID_appartenenza As String, _ServizioServito As E_SERVIZIO_Centrale_Termica,
                   Optional _PotereCalorificoInf As Double = 0)
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)
        NomeGeneratore = "Generatore edificio senza impianto"
        categoria = E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
        Combustibile = "METANO"
        PotCalInf_Combustibile = _PotereCalorificoInf
    End Sub

    Public Overrides Function Eta100() As Double
        Return EtaGn
    End Function

    Public Overrides Function Pn(Optional ByVal PnMINIMO As Boolean = False, Optional ByVal PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        Return PUtileNominale
    End Function

    Public Overrides Sub SetPn(potenza As Double, Optional PnMINIMO As Boolean = False, Optional ByVal PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)
        PUtileNominale = potenza
    End Sub

    Public Overrides Sub CaricaDaXML(GUID_XML As String, GUID_Appartenenza As String)
        Dim NomeFile As String = NomeFileXMLGeneratore(Me.folderTemp, GUID_XML)
        ' A missing file leaves the object as it was.
        If Not IO.File.Exists(NomeFile) Then Exit Sub
        Using reader As New Xml.XmlTextReader(NomeFile)
            reader.XmlResolver = Nothing
            reader.ReadStartElement("Generatore")
            MyBase.ReadXml(reader)
            If reader.Name = "EtaGn" Then EtaGn = Val(reader.ReadElementString("EtaGn"))
            If reader.Name = "PUtileNominale" Then PUtileNominale = Val(reader.ReadElementString("PUtileNominale"))
        End Using
        Me.GUID_XML = GUID_XML
        Me.GUID_appartenenza = GUID_Appartenenza
    End Sub

    Public Overrides Sub SalvaXML(GUID_XML As String)
        MyBase.SalvaXML(GUID_XML)
        Using writer As New Xml.XmlTextWriter(NomeFileXMLGeneratore(Me.folderTemp, GUID_XML), System.Text.Encoding.UTF8)
            writer.WriteStartElement("Generatore")
            MyBase.WriteXml(writer)
            writer.WriteElementString("EtaGn", Str(EtaGn))
            writer.WriteElementString("PUtileNominale", Str(PUtileNominale))
            writer.WriteEndElement()
        End Using
    End Sub

End Class
