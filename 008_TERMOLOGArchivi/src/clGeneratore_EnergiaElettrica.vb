' Models a heat generator powered by electricity and keeps its settings in a per-generator XML
' file under a temporary folder. Configura_Legge192_EdificioSenzaImpianto fills in default values
' for a heating or hot-water service, and overrides of the base class (Pn, SetPn, Eta100,
' PotenzaAusiliariElettrici) read or set the stored fields. SalvaXML runs the base save and then
' writes a "Generatore" element through WriteXml. CaricaDaXML reads that element back through
' ReadXml and then sets both GUIDs from its own arguments. ReadXml only accepts elements in the
' order WriteXml emits them, so the two methods must change together.
Imports TERMOLOG.strumenti.clDati
Imports TERMOLOG.strumenti.clCalcolo
Imports Logical.ToolsAggiuntivi
Imports TERMOLOG.Strumenti.UnitaMisura
Imports TERMOLOG.Archivi.cl_CentraleTermica
Imports TERMOLOG.strumenti.clDocumentazione
Imports TERMOLOG.strumenti.clFunzioni
Imports TERMOLOG.strumenti

<Serializable()> Public Class clGeneratore_EnergiaElettrica

    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' Selects the label returned by stringaTipoGeneratore: 0 is the generic Joule generator and 1
    ''' is the storage boiler.
    ''' </summary>
    Public cmbTipoGeneratore As Integer
    ''' <summary>
    ''' Returned unchanged by Eta100, so one efficiency value applies at every load.
    ''' </summary>
    Public EtaGn As Double
    Public WgnPo As Double
    ''' <summary>
    ''' Returned as the auxiliary electric power by PotenzaAusiliariElettrici.
    ''' </summary>
    Public WauxPn As Double
    ''' <summary>
    ''' Returned by Pn and replaced by SetPn.
    ''' </summary>
    Public PUtileNominale As Double

#Region "Metodi per il legge 192"
    Public Sub Configura_Legge192_EdificioSenzaImpianto(singoloServizio As clDati.E_SINGOLO_SERVIZIO)

        ' Any runtime error is skipped and execution continues at the next statement, so a failed
        ' fuel lookup leaves the other defaults already assigned.
        On Error Resume Next

        Marca = ""
        Modello = ""
        Peso = 0
        Materiale = ""
        Descrizione = ""
        Immagine = ""

        ' Any service other than H or W keeps the previous name, type and EtaGn. For example,
        ' choosing W gives type 1 with EtaGn 0.75, and Eta100 then returns 0.75.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                NomeGeneratore = "Generatore Riscaldamento"
                cmbTipoGeneratore = 0  '"Generatore elettrico generico (effetto Joule)"

                EtaGn = 1
            Case clDati.E_SINGOLO_SERVIZIO.W
                NomeGeneratore = "Generatore ACS"
                cmbTipoGeneratore = 1  ' "Bollitore elettrico ad accumulo"

                EtaGn = 0.75

        End Select

        PUtileNominale = 100

        Dim mbCombustibile = New clCombustibile()
        mbCombustibile.readFromDB("Energia elettrica", Nothing)

        ' The fuel name and lower heating value are copied only when the lookup found a record
        ' with Id > 0. Otherwise the values held before the call stay in place.
        If mbCombustibile.Id > 0 Then
            Me.Combustibile = mbCombustibile.NomeCombustibile
            Me.PotCalInf_Combustibile = mbCombustibile.PotereCalorificoInf
        End If

        mbCombustibile = Nothing

        WgnPo = 0
        WauxPn = 0


    End Sub


    Public Overrides Function Eta100() As Double

        On Error Resume Next

        Eta100 = EtaGn
    End Function
#End Region

#Region "CLASSE GENERATORE ENERGIA ELETTRICA"

    Public Sub New(_folderTemp As String, _GUID_appartenenza As String, _
                   Optional _ServizioServito As E_SERVIZIO_Centrale_Termica = E_SERVIZIO_Centrale_Termica.H)

        ' The base constructor runs first, so the defaults below override whatever it assigns to
        ' these members.
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)

        On Error Resume Next

        NomeGeneratore = "Generatore a energia elettrica"
        categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
        EtaGn = 1

        Ubicazione = 2

    End Sub

    Public Overrides Function stringaTipoGeneratore() As String

        On Error Resume Next

        ' Any value other than 0 or 1 leaves the function result as Nothing.
        Select Case cmbTipoGeneratore
            Case 0
                stringaTipoGeneratore = "Generatore elettrico generico (effetto Joule)"
            Case 1
                stringaTipoGeneratore = "Bollitore elettrico ad accumulo"
        End Select

    End Function

    Public Overrides Function PotenzaAusiliariElettrici() As Double
        On Error Resume Next
        PotenzaAusiliariElettrici = WauxPn
    End Function

    ''' <summary>
    ''' Both flags are ignored, so the minimum and maximum requests return the same nominal power.
    ''' </summary>
    Public Overrides Function Pn(Optional ByVal PnMINIMO As Boolean = False, Optional ByVal PNdigenRISCperCOMB_AUT As Boolean = False) As Double

        On Error Resume Next

        Pn = PUtileNominale
    End Function

    Public Overrides Sub SetPn(potenza As Double, Optional PnMINIMO As Boolean = False, Optional ByVal PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)

        PUtileNominale = potenza

    End Sub

    '*********************************************
    '*   CARICAMENTO DATI DA FILE XML
    '*********************************************
    Public Overrides Sub CaricaDaXML(GUID_XML As String, GUID_Appartenenza As String)

        On Error Resume Next

        Dim NomeFile As String = clGeneratoreBase_XML.NomeFileXMLGeneratore(Me.folderTemp, GUID_XML)

        Dim fi As New System.IO.FileInfo(NomeFile)

        ' When the file is missing, the method exits before touching any field or GUID, so the
        ' object keeps its current values.
        If Not fi Is Nothing AndAlso Not fi.Exists Then
            ' non faccio niente, il file non esiste
            Exit Sub
        End If

        Dim FileStr As New System.IO.StreamReader(NomeFile)
        Dim xmlReader As New System.Xml.XmlTextReader(FileStr)
        xmlReader.XmlResolver = Nothing
        Me.ReadXml(xmlReader)

        xmlReader.Close()
        FileStr.Close()

        ' These assignments come after ReadXml, so the arguments override the GUID_EI and GUID_XML
        ' values read from the file.
        Me.GUID_XML = GUID_XML
        Me.GUID_appartenenza = GUID_Appartenenza


    End Sub
    '*********************************************
    '*   SALVATAGGIO DATI SU FILE XML
    '*********************************************
    Public Overrides Sub SalvaXML(GUID_XML As String)

        On Error Resume Next

        ' Errors raised by the base save are ignored. After that, On Error GoTo 0 lets any failure
        ' in writing this file reach the caller.
        MyBase.SalvaXML(GUID_XML)

        On Error GoTo 0

        Dim NomeFile As String = clGeneratoreBase_XML.NomeFileXMLGeneratore(Me.folderTemp, GUID_XML)

        ' The False argument overwrites the file instead of appending to it.
        Dim FileStr As New System.IO.StreamWriter(NomeFile, False)
        Dim xmlWriter As New System.Xml.XmlTextWriter(FileStr)
        Me.WriteXml(xmlWriter)

        xmlWriter.Close()
        FileStr.Close()

    End Sub

    Sub ReadXml(reader As Xml.XmlReader)

        On Error Resume Next

        ' Each If below reads an element only when the reader is positioned on it. An element that
        ' is absent, or out of the written order, is passed over and its field keeps its current
        ' value.
        reader.ReadStartElement("Generatore")

        ' This replaces the constructor's Ubicazione of 2 before the base class reads its own
        ' elements.
        Me.Ubicazione = E_UBICAZIONE_GENERATORE.DEFINIRE_LOGICA_INSTALLAZIONE

        MyBase.ReadXml(reader)


        If reader.Name = "NomeGeneratore" Then
            Me.NomeGeneratore = reader.ReadElementString("NomeGeneratore")
        End If

        ' The element is read only to move the reader past it.
        If reader.Name = "Marca" Then
            Dim Marca = reader.ReadElementString("Marca")
        End If

        If reader.Name = "Modello" Then
            Dim Modello = reader.ReadElementString("Modello")
        End If

        If reader.Name = "Peso" Then
            Dim Peso = reader.ReadElementString("Peso")
        End If

        If reader.Name = "Materiale" Then
            Dim Materiale = reader.ReadElementString("Materiale")
        End If

        If reader.Name = "Descrizione" Then
            Dim Descrizione = reader.ReadElementString("Descrizione")
        End If

        If reader.Name = "cmbTipoGeneratore" Then
            ' Val parses with "." as the decimal separator whatever the culture, matching the Str
            ' output from WriteXml.
            Me.cmbTipoGeneratore = CInt(Val(reader.ReadElementString("cmbTipoGeneratore")))
        End If

        If reader.Name = "Combustibile" Then
            Me.Combustibile = reader.ReadElementString("Combustibile")
        End If

        If reader.Name = "PotCalInf_Combustibile" Then
            Me.PotCalInf_Combustibile = Val(reader.ReadElementString("PotCalInf_Combustibile"))
        End If

        If reader.Name = "Immagine" Then
            Dim Immagine = reader.ReadElementString("Immagine")
        End If

        ' GUID_appartenenza is cleared whenever the element is absent, unlike the other fields,
        ' which keep their values.
        If reader.Name = "GUID_EI" Then
            GUID_appartenenza = reader.ReadElementString("GUID_EI")
        Else
            ' IN QUESTO MODO ASSEGNO UN GUID VUOTO AL GENERATORE
            ' VUOL DIRE CHE QUEL GENERATORE E' DA INTENDERSI COLLEGATO
            ' DIRETTAMENTE ALLA CENTRALE TERMICA
            GUID_appartenenza = ""
        End If

        If reader.Name = "EtaGn" Then
            EtaGn = CDbl(Val(reader.ReadElementString("EtaGn")))
        End If

        If reader.Name = "WgnPo" Then
            WgnPo = CDbl(Val(reader.ReadElementString("WgnPo")))
        End If

        If reader.Name = "WauxPn" Then
            WauxPn = CDbl(Val(reader.ReadElementString("WauxPn")))
        End If

        If reader.Name = "PUtileNominale" Then
            Me.PUtileNominale = CDbl(Val(reader.ReadElementString("PUtileNominale")))
        End If


        If reader.Name = "Aux_FluidoTermovettoreAria" Then
            Dim AUX_FluidoTermovettoreAria = reader.ReadElementString("Aux_FluidoTermovettoreAria")
        End If

        If reader.Name = "Aux_Tipo" Then
            Dim AUX_Tipo = reader.ReadElementString("Aux_Tipo")
        End If

        If reader.Name = "Aux_Tempo" Then
            Dim AUX_Tempo = reader.ReadElementString()
        End If

        If reader.Name = "Aux_Wauxd" Then
            Dim AUX_Wauxd = reader.ReadElementString()
        End If

        If reader.Name = "GUID_XML" Then
            Me.GUID_XML = reader.ReadElementString("GUID_XML")
        End If

        ' This closes the "Generatore" element opened at the start of the method.
        reader.ReadEndElement()


    End Sub

    Sub WriteXml(writer As Xml.XmlWriter)

        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("Generatore")

        MyBase.WriteXml(writer)

        writer.WriteElementString("NomeGeneratore", Me.NomeGeneratore)

        ' Zero values are not written, so a reload keeps the receiving object's current value. For
        ' example, an EtaGn of 0 is omitted, and a freshly constructed instance then stays at the
        ' constructor's EtaGn of 1.
        If Me.cmbTipoGeneratore <> 0 Then
            ' Str puts a leading space before positive numbers and always uses ".", so 0.75 is
            ' written as " .75" and Val reads it back as 0.75.
            writer.WriteElementString("cmbTipoGeneratore", Str(Me.cmbTipoGeneratore))
        End If
        writer.WriteElementString("Combustibile", Me.Combustibile)


        If Me.PotCalInf_Combustibile <> 0 Then
            writer.WriteElementString("PotCalInf_Combustibile", Str(Me.PotCalInf_Combustibile))
        End If

        writer.WriteElementString("GUID_EI", Me.GUID_appartenenza)

        If EtaGn <> 0 Then
            writer.WriteElementString("EtaGn", Str(EtaGn))
        End If

        If WgnPo <> 0 Then
            writer.WriteElementString("WgnPo", Str(WgnPo))
        End If

        If WauxPn <> 0 Then
            writer.WriteElementString("WauxPn", Str(WauxPn))
        End If

        If PUtileNominale <> 0 Then
            writer.WriteElementString("PUtileNominale", Str(PUtileNominale))
        End If

        ' GUID_XML is written last because ReadXml looks for it after all the other elements.
        writer.WriteElementString("GUID_XML", Me.GUID_XML)

        writer.WriteEndElement()
    End Sub

#End Region

End Class
