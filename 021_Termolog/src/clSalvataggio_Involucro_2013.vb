' Moves the envelope-calculation results between memory and an XML file in a temp folder. Those
' results are the building-wide outputs, each heated zone with its rooms and dispersions, and the
' adjacent-zone and adjoining-building collections. In the usual path, MettiDaParteRisultati takes
' the result objects from a clInvolucro run, and SalvaXML builds the file name with
' RecuperaNomeXML and serialises through WriteXml. CaricaDaXML rebuilds the same name from the
' same fields and refills the objects through ReadXml, so the flags used at save and at load must
' match. ReadXml depends on the element order that WriteXml produces. SalvaXML_Cened is a second
' route: it loads zones from the database, fills their monthly values from exported CSV files and
' then writes the same XML.
Imports System.Xml
Imports System.IO
Imports TERMOLOG.Archivi.Edificio
Imports System.Math
Imports TERMOLOG.Archivi

Public Class clSalvataggio_Involucro_2013
    ''' <summary>
    ''' Holds the path last built by SalvaXML or CaricaDaXML; both recompute it on each call rather
    ''' than trusting an earlier value.
    ''' </summary>
    Private p_nomeFileXML As String = ""
    ''' <summary>
    ''' These three calculation settings only choose the file name, through RecuperaNomeXML.
    ''' </summary>
    Private QuantoCalcolo As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO
    Private CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
    Private ComeCalcoloInvolucro As TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
    ''' <summary>
    ''' Read only by CaricaDaCSV_Cened, as the building passed to RetrieveFromDB.
    ''' </summary>
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Project and temp folder are handed to every zone, room and collection object that ReadXml
    ''' and CaricaDaCSV_Cened create.
    ''' </summary>
    Private progettoCorrente As TERMOLOG.Archivi.clProgetto
    Private FolderTemp As String = ""
    ''' <summary>
    ''' Enters the file name only in the Una_Zona_Riscaldata branch of RecuperaNomeXML.
    ''' </summary>
    Private GUID As String = ""
    ''' <summary>
    ''' Added to the file name only when StoCalcolandoScenarioMigliorato is True and this value is
    ''' not empty.
    ''' </summary>
    Private GUID_SCENARIO As String = ""
    Private StoCalcolandoScenarioMigliorato As Boolean = False
    ''' <summary>
    ''' These two city flags are not constructor parameters; they stay False until
    ''' MettiDaParteRisultati copies them. An instance that only loads therefore builds a name
    ''' without the Torino_ or Trento_ prefix.
    ''' </summary>
    Private StoCalcolandoConComuneTORINO_Legge192 As Boolean = False
    Private StoCalcolandoConComuneTRENTO_Legge192 As Boolean = False
    Private StoCalcolandoDiagnosi As Boolean = False


    ''' <summary>
    ''' The output objects start as new empty instances so ReadXml can call their ReadXml without a
    ''' null check; MettiDaParteRisultati later replaces them with the calculation's own objects.
    ''' </summary>
    Public outINV As clOUTPUT_INV = New clOUTPUT_INV()

    Public outINV_W As clOUTPUT_INV_W = New clOUTPUT_INV_W()

    Public outINV_H As clOUTPUT_INV_H = New clOUTPUT_INV_H()

    Public outINV_C As clOUTPUT_INV_C = New clOUTPUT_INV_C() 'SETTEMBRE 2018

    Public outINV_UmDeum As clOUTPUT_INV_UmDeum = New clOUTPUT_INV_UmDeum()


    'ZONE RISCALDATE
    Public outINV_ZoneRiscaldate As clCollezione_ZoneRiscaldate 'CollezioneZoneRiscaldate
    'ZONE NON E SERRE SOLARI
    Public outINV_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti

    'EDIFICI CONFINANTI
    Public outINV_EdificiConfinanti As clCollezione_ZoneConfinanti

    ''' <summary>
    ''' When True, RecuperaNomeXML inserts TAILORED2_ after the diagnosis segment, so tailored
    ''' results get a separate file.
    ''' </summary>
    Public Tailored2 As Boolean
    ''' <summary>
    ''' Only stores the settings; no file is touched here, and On Error Resume Next means a failing
    ''' assignment is skipped rather than raised.
    ''' </summary>
    Public Sub New(_QuantoCalcolo As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO, _CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO, _ComeCalcoloInvolucro As TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _FolderTemp As String, _GUID As String, _StoCalcolandoScenarioMigliorato As Boolean, _StoCalcolandoDiagnosi As Boolean, _GUID_SCENARIO_ As String, Optional _tailored2 As Boolean = False)
        On Error Resume Next
        Tailored2 = _tailored2
        QuantoCalcolo = _QuantoCalcolo
        CosaCalcolo = _CosaCalcolo
        ComeCalcoloInvolucro = _ComeCalcoloInvolucro
        StoCalcolandoDiagnosi = _StoCalcolandoDiagnosi
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        FolderTemp = _FolderTemp

        GUID = _GUID
        StoCalcolandoScenarioMigliorato = _StoCalcolandoScenarioMigliorato
        GUID_SCENARIO = _GUID_SCENARIO_
    End Sub

    ''' <summary>
    ''' Builds the name from fixed segments in a fixed order: city prefix, DIAGNOSI_, TAILORED2_,
    ''' MIGLIORATO_ with the scenario GUID, then the two enums, each followed by an underscore. For
    ''' example, diagnosis only, Tutto, and enum values 2 and 1 give
    ''' "Risultati_INVOLUCRO_DIAGNOSI_2_1_.xml" in FolderTemp.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(QuantoCalcolo As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO, CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO, ComeCalcoloInvolucro As TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO, FolderTemp As String, GUID As String, StoCalcolandoConComuneTORINO As Boolean, StoCalcolandoConComuneTRENTO As Boolean, StoCalcolandoScenarioMigliorato As Boolean, StoCalcolandoDiagnosi As Boolean, GUID_SCENARIO As String, Optional tailored2 As Boolean = False) As String
        On Error Resume Next
        Dim file As String
        Dim AppoggioNome_STR = ""
        ' Torino is tested first, so when both city flags are True only "Torino_" is used.
        If StoCalcolandoConComuneTORINO = True Then
            AppoggioNome_STR = "Torino_"
        ElseIf StoCalcolandoConComuneTRENTO = True Then
            AppoggioNome_STR = "Trento_"
        End If

        If StoCalcolandoDiagnosi = True Then
            AppoggioNome_STR += "DIAGNOSI_"
        End If
        If tailored2 Then AppoggioNome_STR += "TAILORED2_"

        If StoCalcolandoScenarioMigliorato = True Then
            AppoggioNome_STR += "MIGLIORATO_"
            If Not GUID_SCENARIO = "" Then AppoggioNome_STR += GUID_SCENARIO & "_"
        End If
        ' Concatenating an enum with & appends its numeric value, not its member name.
        AppoggioNome_STR += CosaCalcolo & "_"
        AppoggioNome_STR += ComeCalcoloInvolucro & "_"
        ' Tutto, LEGGE_90, EpiX and NUMERICO share one file per flag combination, whereas the zone
        ' case below also keys the name on GUID.
        Select Case QuantoCalcolo
            Case ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_QUANTO_CALCOLO.LEGGE_90, ClGlobal.E_QUANTO_CALCOLO.EpiX, ClGlobal.E_QUANTO_CALCOLO.NUMERICO
                file = IO.Path.Combine(FolderTemp, "Risultati_INVOLUCRO_" & (AppoggioNome_STR) & ".xml")
            ' For a single heated zone the name adds "UI_" and the GUID, so each zone's results go
            ' to their own file.
            Case ClGlobal.E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                file = IO.Path.Combine(FolderTemp, "Risultati_INVOLUCRO_UI_" & GUID & "_" & (AppoggioNome_STR) & ".xml")
            Case ClGlobal.E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                file = IO.Path.Combine(FolderTemp, "Risultati_INVOLUCRO_ZR_" & GUID & "_" & (AppoggioNome_STR) & ".xml")
        End Select
        ' For any QuantoCalcolo value not listed in the Select, file is never assigned and the
        ' function returns Nothing.
        RecuperaNomeXML = file
    End Function

    ''' <summary>
    ''' Copies references, not values, from the calculation instance, so later changes to those
    ''' objects show up here. It must run before SalvaXML, so that the city flags are in the name
    ''' and the collections that WriteXml enumerates are set.
    ''' </summary>
    Public Sub MettiDaParteRisultati(istanzaINVOLUCRO As clInvolucro)
        On Error Resume Next

        StoCalcolandoConComuneTORINO_Legge192 = istanzaINVOLUCRO.StoCalcolandoConComuneTORINO
        StoCalcolandoConComuneTRENTO_Legge192 = istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO

        outINV = istanzaINVOLUCRO.outINV
        outINV_H = istanzaINVOLUCRO.outINV_H
        outINV_C = istanzaINVOLUCRO.outINV_C
        outINV_W = istanzaINVOLUCRO.outINV_W
        outINV_UmDeum = istanzaINVOLUCRO.outINV_UmDeum

        outINV_ZoneRiscaldate = istanzaINVOLUCRO.ZoneRiscaldate_INV

        outINV_ZNR_e_SerreSolari = istanzaINVOLUCRO.ZoneNON_e_SerreSolari_INV

        outINV_EdificiConfinanti = istanzaINVOLUCRO.EdificiConfinanti_INV
    End Sub
    ''' <summary>
    ''' An error opening or closing the file is raised to the caller.
    ''' </summary>
    Public Sub SalvaXML()
        ' Passes the same arguments in the same order as CaricaDaXML; any change here must be
        ' mirrored there, or saved files will no longer be found.
        p_nomeFileXML = RecuperaNomeXML(QuantoCalcolo, CosaCalcolo, ComeCalcoloInvolucro, FolderTemp, GUID, StoCalcolandoConComuneTORINO_Legge192, StoCalcolandoConComuneTRENTO_Legge192, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, Tailored2)

        ' Creates or overwrites the file; a Nothing name or a missing folder throws straight to
        ' the caller, because this method has no On Error.
        Dim xtwFile As New System.IO.StreamWriter(p_nomeFileXML)
        Try
            ' WriteXml swallows its own errors, so a file whose writing stops part-way still
            ' closes normally here.
            Dim xtw As New System.Xml.XmlTextWriter(xtwFile)

            WriteXml(xtw)
            ' Closing the XmlTextWriter flushes buffered output; the Finally block then closes the
            ' underlying StreamWriter even if WriteXml throws.
            xtw.Close()
        Finally
            xtwFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, an exception from SalvaXML is swallowed here, unlike a
    ''' direct SalvaXML call.
    ''' </summary>
    Public Sub SalvaXML_Cened()
        On Error Resume Next

        ' Replaces outINV_ZoneRiscaldate with database zones carrying the CSV values before the
        ' XML is written from them.
        CaricaDaCSV_Cened()

        SalvaXML()

    End Sub

    ''' <summary>
    ''' Returns False only when the file does not exist; once the file is found it returns True even
    ''' if ReadXml stopped on an error, because errors are resumed.
    ''' </summary>
    Public Function CaricaDaXML() As Boolean
        On Error Resume Next
        CaricaDaXML = False
        ' Must build the name exactly as SalvaXML does, so the flags and GUIDs must be set as they
        ' were at save time.
        p_nomeFileXML = RecuperaNomeXML(QuantoCalcolo, CosaCalcolo, ComeCalcoloInvolucro, FolderTemp, GUID, StoCalcolandoConComuneTORINO_Legge192, StoCalcolandoConComuneTRENTO_Legge192, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, Tailored2)

        Dim fi As New FileInfo(p_nomeFileXML)
        If fi.Exists = False Then
            Exit Function
        End If
        Dim xtwFile As New System.IO.StreamReader(p_nomeFileXML)
        Dim xtw As New System.Xml.XmlTextReader(xtwFile)
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        xtw.XmlResolver = Nothing

        ReadXml(xtw)
        ' Closing the XmlTextReader normally closes the stream too; closing the StreamReader again
        ' is harmless.
        xtw.Close()
        xtwFile.Close()
        CaricaDaXML = True
    End Function

    ''' <summary>
    ''' Same loading as CaricaDaXML, but for a path given by the caller; it leaves p_nomeFileXML
    ''' untouched.
    ''' </summary>
    Public Function CaricaDaXMLDiagnosi(nome As String) As Boolean
        On Error Resume Next
        CaricaDaXMLDiagnosi = False

        Dim fi As New FileInfo(nome)
        If fi.Exists = False Then
            Exit Function
        End If
        Dim xtwFile As New System.IO.StreamReader(nome)
        Dim xtw As New System.Xml.XmlTextReader(xtwFile)
        xtw.XmlResolver = Nothing

        ReadXml(xtw)
        xtw.Close()
        xtwFile.Close()
        CaricaDaXMLDiagnosi = True
    End Function

    ''' <summary>
    ''' Reads the layout WriteXml writes, in the same order. Each sub-object's ReadXml consumes its
    ''' own elements and leaves the reader on the next sibling, so the next step decides what
    ''' follows by testing reader.Name. Errors are resumed, so bad content leaves objects partly
    ''' filled instead of raising.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' ReadStartElement first moves past the XML declaration and whitespace, then requires the
        ' root to be Risultati.
        reader.ReadStartElement("Risultati")
        ' The order outINV, H, C, W, UmDeum must match WriteXml, because each reader starts where
        ' the previous one stopped.
        outINV.ReadXml(reader)

        'RISCALDAMENTO
        outINV_H.ReadXml(reader)
        'RAFFRESCAMENTO
        outINV_C.ReadXml(reader)


        outINV_W.ReadXml(reader)

        outINV_UmDeum.ReadXml(reader)

        ' The collection is replaced even when the section is absent, so a file without
        ' ZoneRiscaldate yields an empty collection, never stale zones.
        outINV_ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, FolderTemp, False)
        'ZONE RISCALDATE
        If reader.Name = "ZoneRiscaldate" Then
            reader.ReadStartElement("ZoneRiscaldate")

            Dim NuovaZonaRiscaldata As clZonaRiscaldata_11300
            ' Each ZonaRiscaldata child becomes one new zone; the loop ends when the reader
            ' reaches the closing ZoneRiscaldate.
            Do While reader.Name = "ZonaRiscaldata"
                reader.ReadStartElement("ZonaRiscaldata")

                ' The zone is built with the shared project and temp folder, like the rooms and
                ' collections below.
                NuovaZonaRiscaldata = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)

                ' Each scalar is read only if the reader sits on that element, so an absent field
                ' keeps the constructor's default; the fields must still appear in the written
                ' order.
                If reader.Name = "Id" Then
                    ' Val reads a leading number with a period as decimal point, ignores leading
                    ' spaces and stops at the first other character; for example " 12" gives 12
                    ' and "3,5" gives 3.
                    NuovaZonaRiscaldata.Id = Val(reader.ReadElementString("Id"))
                End If
                If reader.Name = "Nome" Then
                    NuovaZonaRiscaldata.Descrizione = reader.ReadElementString("Nome")
                End If
                If reader.Name = "GUID_UI" Then
                    NuovaZonaRiscaldata.GUID_UI = reader.ReadElementString("GUID_UI")
                End If

                If reader.Name = "Classificazione" Then
                    ' The text is the enum's numeric value, as written by CType to String in
                    ' WriteXml, and is converted back to the enum here.
                    NuovaZonaRiscaldata.Classificazione = CType(reader.ReadElementString("Classificazione"), Archivi.clProgetto.E_CLASSIFICAZIONE)
                End If

                If reader.Name = "tetaEr" Then
                    NuovaZonaRiscaldata.tetaEr = Val(reader.ReadElementString("tetaEr"))
                End If

                If reader.Name = "tetaO" Then
                    NuovaZonaRiscaldata._tetaO = Val(reader.ReadElementString("tetaO"))
                End If

                If reader.Name = "Qw" Then
                    ' The element holds "True" or "False", as produced by the implicit
                    ' Boolean-to-String conversion in WriteXml.
                    NuovaZonaRiscaldata.QwSpecificato = CType(reader.ReadElementString("Qw"), Boolean)
                End If

                If reader.Name = "boolRaffrescamentoPresente" Then
                    NuovaZonaRiscaldata.boolRaffrescamentoPresente = CType(reader.ReadElementString("boolRaffrescamentoPresente"), Boolean)
                End If

                ' Months are named Qw1 to Qw12 and must appear in order. A month that is not at
                ' the reader's position becomes 0; for example, with only Qw1 and Qw3 written,
                ' indexes 0 and 2 are filled and every other month is 0.
                For mese As Int16 = 0 To 11
                    If reader.Name = "Qw" & CStr(mese + 1) Then
                        NuovaZonaRiscaldata.Qwnd_mensile(mese) = Val(reader.ReadElementString("Qw" & CStr(mese + 1)))
                    Else
                        NuovaZonaRiscaldata.Qwnd_mensile(mese) = 0
                    End If
                Next

                'CARICA RISULTATI
                NuovaZonaRiscaldata.outINV.ReadXml(reader)
                'NON SO PERCHE'
                NuovaZonaRiscaldata.outINV_UMDEUM.ReadXml(reader)

                ' Ventilation and the next block follow outINV and outINV_UMDEUM in the same order
                ' WriteXml uses.
                NuovaZonaRiscaldata.outINV_VENT_2013.ReadXml(reader)
                NuovaZonaRiscaldata.outINV_CONSIP.ReadXml(reader)


                ' A fresh collection per zone, so a zone without ZNR_SERRA children ends with an
                ' empty collection rather than Nothing.
                NuovaZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare = New clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare()

                If reader.Name = "ZNR_SERRA" Then

                    ' Each ZNR_SERRA holds Id, Nome and then the element's own results; the
                    ' closing tag is consumed before the loop tests for another sibling.
                    Do While reader.Name = "ZNR_SERRA"
                        reader.ReadStartElement("ZNR_SERRA")

                        Dim ZR_OUTPUT_INV_Temp As New clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare

                        If reader.Name = "Id" Then
                            ZR_OUTPUT_INV_Temp.IDZNR = Val(reader.ReadElementString("Id"))
                        End If
                        If reader.Name = "Nome" Then
                            ZR_OUTPUT_INV_Temp.DescrizioneZNR = reader.ReadElementString("Nome")
                        End If
                        'CARICA RISULTATI

                        ZR_OUTPUT_INV_Temp.ReadXml(reader)

                        'AGGIUNGI ALLA COLLEZIONE
                        NuovaZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.Add(ZR_OUTPUT_INV_Temp)
                        ' Consumes the ZNR_SERRA closing tag, so the loop test sees either the
                        ' next ZNR_SERRA or what follows the group.
                        reader.ReadEndElement()
                    Loop

                End If


                ' Same pattern as the ZNR_SERRA block, for ED_CONFINANTE entries.
                NuovaZonaRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013 = New clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante()

                If reader.Name = "ED_CONFINANTE" Then

                    Do While reader.Name = "ED_CONFINANTE"
                        reader.ReadStartElement("ED_CONFINANTE")

                        Dim ZR_OUTPUT_INV_EdCONF_Temp As New clZR_OUTPUT_INV_PerOgni_EdificioConfinante

                        If reader.Name = "Id" Then
                            ZR_OUTPUT_INV_EdCONF_Temp.ID_EdConf = Val(reader.ReadElementString("Id"))
                        End If
                        If reader.Name = "Nome" Then
                            ZR_OUTPUT_INV_EdCONF_Temp.Descrizione_EdConf = reader.ReadElementString("Nome")
                        End If
                        'CARICA RISULTATI

                        ZR_OUTPUT_INV_EdCONF_Temp.ReadXml(reader)

                        'AGGIUNGI ALLA COLLEZIONE
                        NuovaZonaRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013.Add(ZR_OUTPUT_INV_EdCONF_Temp)
                        ' Consumes the ED_CONFINANTE closing tag, so the reader is on the next
                        ' sibling when the loop tests again.
                        reader.ReadEndElement()
                    Loop

                End If

                'CARICA I LOCALI
                NuovaZonaRiscaldata.collLocali = New clCollezioneLocali_11300(progettoCorrente, FolderTemp)
                ' The element test guards the case where the reader rests on a Locale end tag;
                ' then only the closing ReadEndElement below runs.
                Do While reader.Name = "Locale"
                    If reader.NodeType = XmlNodeType.Element Then reader.ReadStartElement("Locale")
                    Dim NuovoLocale As New Archivi.Edificio.clLocale_11300(progettoCorrente, FolderTemp)

                    ' Accepts both the short names (i, n) that WriteXml writes and the long names
                    ' Id and Nome; ReadElementString without a name reads whichever element is
                    ' current.
                    If reader.Name = "i" OrElse reader.Name = "Id" Then
                        NuovoLocale.Id = Val(reader.ReadElementString())
                    End If
                    If reader.Name = "n" OrElse reader.Name = "Nome" Then
                        NuovoLocale.Descrizione = reader.ReadElementString()
                    End If
                    'CARICA IL SERVIZIO DI RISCALDAMENTO
                    NuovoLocale.outINV.ReadXml(reader)

                    ' Room ventilation results come right after the room's heating results and
                    ' before its dispersions.
                    NuovoLocale.outINV_VENT_2013.ReadXml(reader)

                    ' Only a dispersioni start tag opens the block; WriteXml always writes it,
                    ' even with no dispersions.
                    If reader.Name = "dispersioni" AndAlso reader.NodeType = XmlNodeType.Element Then
                        reader.ReadStartElement("dispersioni")
                        ' The dispersion wrapper and its direction field are both named "d"; the
                        ' loop head is reached only when the reader is on a wrapper start or on
                        ' the closing dispersioni.
                        Do While reader.Name = "Dispersione" OrElse reader.Name = "d"
                            ' ReadStartElement without a name accepts either the short or the long
                            ' wrapper tag.
                            reader.ReadStartElement()
                            Dim NuovaDispersione As New clDispersione_11300
                            ' Each field pairs a short and a long element name, so files written
                            ' in either style load into the same properties.
                            If reader.Name = "i" OrElse reader.Name = "idStrutt" Then
                                NuovaDispersione.IDStruttura = Val(reader.ReadElementString())
                            End If
                            If reader.Name = "t" OrElse reader.Name = "tipoStrutt" Then
                                NuovaDispersione.tipoStrutt = Val(reader.ReadElementString())
                            End If
                            If reader.Name = "a" OrElse reader.Name = "AreaNetta" Then
                                NuovaDispersione.AreaNetta = Val(reader.ReadElementString())
                            End If
                            If reader.Name = "U" Then
                                NuovaDispersione.U = Val(reader.ReadElementString("U"))
                            End If
                            If reader.Name = "v" OrElse reader.Name = "Verso" Then
                                NuovaDispersione.Verso = reader.ReadElementString()
                            End If
                            If reader.Name = "G" OrElse reader.Name = "GUIDStrutturaAssociata" Then
                                NuovaDispersione.GUIDStrutturaAssociata = reader.ReadElementString()
                            End If
                            If reader.Name = "c" OrElse reader.Name = "Codice" Then
                                NuovaDispersione.Codice = reader.ReadElementString()
                            End If
                            ' Direzione has only the short name "d"; it is reached after the
                            ' wrapper was already entered, so here "d" is the child field, not a
                            ' new dispersion.
                            If reader.Name = "d" Then
                                NuovaDispersione.Direzione = reader.ReadElementString()
                            End If
                            If reader.Name = "e" OrElse reader.Name = "idDisp" Then
                                NuovaDispersione.IDDispersione = Val(reader.ReadElementString())

                            End If

                            'Risultati dispersioni
                            NuovaDispersione.OutINV.ReadXml(reader)

                            ' The dispersion is added before its closing tag is consumed; a
                            ' dispersion whose results failed to read is still added.
                            NuovoLocale.collDispersioni.Add(NuovaDispersione)

                            ' Both the name and the node type are checked, because an element
                            ' named "d" could also be the start of the next wrapper.
                            If (reader.Name = "Dispersione" OrElse reader.Name = "d") AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                            NuovaDispersione = Nothing
                        Loop
                        ' Consumes the dispersioni end only when the reader is actually on it.
                        If reader.Name = "dispersioni" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                    End If
                    ' The room's ventilation-services collection follows the dispersions, matching
                    ' the write order.
                    NuovoLocale.collVentilazione_Servizi.ReadXml(reader)

                    NuovaZonaRiscaldata.collLocali.Add(NuovoLocale)
                    NuovoLocale = Nothing

                    ' Closes the Locale element, leaving the reader on the next Locale or on the
                    ' end of the zone.
                    reader.ReadEndElement()
                Loop

                ' The zone is added after all its rooms, so the collection keeps the file's order.
                outINV_ZoneRiscaldate.Add(NuovaZonaRiscaldata)
                NuovaZonaRiscaldata = Nothing
                ' Consumes the ZonaRiscaldata closing tag before the outer loop tests for the next
                ' zone.
                reader.ReadEndElement()
            Loop


            ' Consumes the closing ZoneRiscaldate after the last zone.
            reader.ReadEndElement()
        End If

        ' Always replaced; WriteXml omits the section when empty, so an absent section means an
        ' empty collection here.
        outINV_ZNR_e_SerreSolari = New clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        If reader.Name = "ZoneNON_e_SerreSolari" Then
            reader.ReadStartElement("ZoneNON_e_SerreSolari")

            Dim zs As clZonaConfinante
            Do While reader.Name = "ZoneNON_e_SerraSolare"
                reader.ReadStartElement("ZoneNON_e_SerraSolare")

                zs = New clZonaConfinante(progettoCorrente, FolderTemp)
                If reader.Name = "Id" Then
                    zs.Id = Val(reader.ReadElementString("Id"))
                End If
                If reader.Name = "Nome" Then
                    zs.Descrizione = reader.ReadElementString("Nome")
                End If
                If reader.Name = "TipoZNRindex" Then
                    ' Converts the numeric text written by WriteXml back into the zone-type enum.
                    zs.TipoZNRindex = CType(reader.ReadElementString("TipoZNRindex"), clZonaConfinante.ENUM_Tipo_ZonaConfinante)
                End If

                ' The zone's own results precede its dispersions, as in WriteXml.
                zs.outINV_ZNR_Serra.ReadXml(reader)
                If reader.Name = "dispersioni" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("dispersioni")
                    ' Dispersions in this section use only the long names and carry only
                    ' tipoStrutt, AreaNetta and results, as written by WriteXml.
                    Do While reader.Name = "Dispersione"
                        reader.ReadStartElement("Dispersione")
                        Dim NuovaDispersione As New clDispersione_11300
                        If reader.Name = "tipoStrutt" Then
                            NuovaDispersione.tipoStrutt = Val(reader.ReadElementString("tipoStrutt"))
                        End If

                        If reader.Name = "AreaNetta" Then
                            NuovaDispersione.AreaNetta = Val(reader.ReadElementString("AreaNetta"))
                        End If

                        'CARICA RISULTATI
                        NuovaDispersione.OutINV.ReadXml(reader)

                        zs.collDispersioni.Add(NuovaDispersione)
                        ' Each closing tag is consumed only if the reader is on it, so a
                        ' dispersion whose results left the reader elsewhere does not consume a
                        ' foreign tag.
                        If reader.Name = "Dispersione" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                    Loop
                    If reader.Name = "dispersioni" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                End If
                outINV_ZNR_e_SerreSolari.Add(zs)
                ' Same guarded close for the zone element, then the loop tests for the next
                ' ZoneNON_e_SerraSolare.
                If reader.Name = "ZoneNON_e_SerraSolare" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            Loop
            If reader.Name = "ZoneNON_e_SerreSolari" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If


        'CARICO EDIFICI CONFINANTI
        outINV_EdificiConfinanti = New clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        ' Adjoining buildings are written as AppartamentoConfinante elements inside
        ' EdificiConfinanti, using the same layout as the adjacent zones.
        If reader.Name = "EdificiConfinanti" Then
            reader.ReadStartElement("EdificiConfinanti")

            Dim ec As clZonaConfinante
            Do While reader.Name = "AppartamentoConfinante"
                reader.ReadStartElement("AppartamentoConfinante")

                ec = New clZonaConfinante(progettoCorrente, FolderTemp)

                If reader.Name = "Id" Then
                    ec.Id = Val(reader.ReadElementString("Id"))
                End If
                If reader.Name = "Nome" Then
                    ec.Descrizione = reader.ReadElementString("Nome")
                End If
                ' Results for each adjoining building are read into outINV_ED_CONF before its
                ' dispersions.
                ec.outINV_ED_CONF.ReadXml(reader)

                If reader.Name = "dispersioni" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("dispersioni")
                    Do While reader.Name = "Dispersione"
                        reader.ReadStartElement("Dispersione")
                        Dim NuovaDispersione As New clDispersione_11300
                        If reader.Name = "tipoStrutt" Then
                            NuovaDispersione.tipoStrutt = Val(reader.ReadElementString("tipoStrutt"))
                        End If

                        If reader.Name = "AreaNetta" Then
                            NuovaDispersione.AreaNetta = Val(reader.ReadElementString("AreaNetta"))
                        End If

                        'CARICA RISULTATI
                        NuovaDispersione.OutINV.ReadXml(reader)

                        ec.collDispersioni.Add(NuovaDispersione)
                        ' Unlike the adjacent-zone block, closing tags here are consumed
                        ' unconditionally, so the nesting must match WriteXml exactly.
                        reader.ReadEndElement()
                    Loop
                    reader.ReadEndElement()
                End If
                ' The adjoining building is added after its dispersions have been read.
                outINV_EdificiConfinanti.Add(ec)
                reader.ReadEndElement()
            Loop
            reader.ReadEndElement()

        End If
        ' At the end of the document the reader's Name is empty; otherwise it is on the closing
        ' Risultati, which is consumed here.
        If reader.Name <> "" Then
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes one Risultati document in the order ReadXml expects. On Error Resume Next lets a
    ''' failing step be skipped and writing continue, so a file can be incomplete even though
    ''' SalvaXML returns normally.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' Emits the XML declaration before the root element.
        writer.WriteStartDocument()
        writer.WriteStartElement("Risultati")
        ' The sequence outINV, H, C, W, UmDeum is the order ReadXml reads back, and the two must
        ' change together.
        outINV.WriteXml(writer)

        'RISCALDAMENTO
        outINV_H.WriteXml(writer)
        'RAFFRESCAMENTO
        outINV_C.WriteXml(writer)

        outINV_W.WriteXml(writer)

        outINV_UmDeum.WriteXml(writer)

        'ZONE RISCALDATE
        writer.WriteStartElement("ZoneRiscaldate")
        ' The ZoneRiscaldate element is written even with zero zones, unlike the two adjacent-zone
        ' sections below.
        For Each ZonaRiscaldata As clZonaRiscaldata_11300 In outINV_ZoneRiscaldate

            writer.WriteStartElement("ZonaRiscaldata")

            ' Str puts a leading space before non-negative numbers, so Id is written as " 5"; Val
            ' ignores the space when reading.
            writer.WriteElementString("Id", Str(ZonaRiscaldata.Id))
            writer.WriteElementString("Nome", ZonaRiscaldata.Descrizione)
            writer.WriteElementString("GUID_UI", ZonaRiscaldata.GUID_UI)
            ' Writes the enum as its numeric value, which ReadXml converts back with CType.
            writer.WriteElementString("Classificazione", CType(ZonaRiscaldata.Classificazione, String))
            ' The temperature is formatted with the pattern "#,##0.00" and then passed through
            ' Str.
            writer.WriteElementString("tetaEr", Str(Format(ZonaRiscaldata.tetaEr, "#,##0.00")))

            writer.WriteElementString("tetaO", Str(Format(ZonaRiscaldata._tetaO, "#,##0.00")))

            ' The Boolean is converted implicitly to "True" or "False" text.
            writer.WriteElementString("Qw", ZonaRiscaldata.QwSpecificato)

            writer.WriteElementString("boolRaffrescamentoPresente", ZonaRiscaldata.boolRaffrescamentoPresente)

            ' Monthly Qw values are written only when QwSpecificato is True and only for positive
            ' months; ReadXml turns every month not written into 0.
            If ZonaRiscaldata.QwSpecificato = True Then

                For mese As Int16 = 0 To 11
                    If ZonaRiscaldata.Qwnd_mensile(mese) > 0 Then
                        writer.WriteElementString("Qw" & CStr(mese + 1), Str(Format(ZonaRiscaldata.Qwnd_mensile(mese), "#,##0.00")))
                    End If
                Next
            End If

            'SCRIVE RISULTATI
            ZonaRiscaldata.outINV.WriteXml(writer)
            'NON SO PERCHE'
            ZonaRiscaldata.outINV_UMDEUM.WriteXml(writer)

            ZonaRiscaldata.outINV_VENT_2013.WriteXml(writer)
            ZonaRiscaldata.outINV_CONSIP.WriteXml(writer)


            ' Each entry writes Id and Nome itself, then lets the entry write its own results
            ' inside ZNR_SERRA.
            For Each zr_outinv_znr As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare In ZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare
                writer.WriteStartElement("ZNR_SERRA")
                writer.WriteElementString("Id", Str(zr_outinv_znr.IDZNR))
                writer.WriteElementString("Nome", zr_outinv_znr.DescrizioneZNR)
                zr_outinv_znr.WriteXml(writer)
                writer.WriteEndElement()
            Next

            'EDIFICI CONFINANTI
            For Each zr_outinv_edConf As clZR_OUTPUT_INV_PerOgni_EdificioConfinante In ZonaRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013
                writer.WriteStartElement("ED_CONFINANTE")
                writer.WriteElementString("Id", Str(zr_outinv_edConf.ID_EdConf))
                writer.WriteElementString("Nome", zr_outinv_edConf.Descrizione_EdConf)
                zr_outinv_edConf.WriteXml(writer)
                'scrivi gli altri parametri
                writer.WriteEndElement()
            Next


            'SCRIVO I LOCALI
            For Each Locale As Archivi.Edificio.clLocale_11300 In ZonaRiscaldata.collLocali
                writer.WriteStartElement("Locale")
                ' Room ids are trimmed, so the leading space that Str adds is not stored.
                writer.WriteElementString("i", Str(Locale.Id).Trim())
                writer.WriteElementString("n", Locale.Descrizione)
                'SALVO IL RISULTATO DEL SINGOLO SERVIZIO DI RISCALDAMENTOO (DUNQUE NEL CYCLE)
                Locale.outINV.WriteXml(writer)
                Locale.outINV_VENT_2013.WriteXml(writer)
                ' The dispersioni element is always written, even empty, and ReadXml expects to
                ' find it before the ventilation services.
                writer.WriteStartElement("dispersioni")
                'NON LI SALVO CON ELEMENT NAME MA CON NOMI BREVI
                For Each disp As clDispersione_11300 In Locale.collDispersioni
                    ' The wrapper name "d" is reused below for Direzione; ReadXml tells them apart
                    ' by position and node type.
                    writer.WriteStartElement("d")
                    writer.WriteElementString("i", Str(disp.IDStruttura).Trim())
                    writer.WriteElementString("t", Str(disp.tipoStrutt).Trim())
                    writer.WriteElementString("a", Str(disp.AreaNetta).Trim())
                    ' U keeps its one-letter name in both styles; ReadXml reads it by the name "U"
                    ' only.
                    writer.WriteElementString("U", Str(disp.U).Trim())
                    writer.WriteElementString("v", disp.Verso)
                    writer.WriteElementString("G", disp.GUIDStrutturaAssociata)
                    writer.WriteElementString("c", disp.Codice)
                    writer.WriteElementString("d", disp.Direzione)
                    writer.WriteElementString("e", Str(disp.IDDispersione).Trim())
                    'SCRIVI I RISULTATI
                    disp.OutINV.WriteXml(writer)

                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()

                'DICEMBRE 2023 SALVA IL VENTILAZIONE SERVIZI DI OGNI LOCALE
                Locale.collVentilazione_Servizi.WriteXml(writer)

                ' Closes Locale; the next two WriteEndElement calls close the zone and then
                ' ZoneRiscaldate.
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
        Next


        writer.WriteEndElement()

        ' The section is skipped when the collection is Nothing or empty; ReadXml then creates an
        ' empty collection.
        If Not IsNothing(outINV_ZNR_e_SerreSolari) Then
            If outINV_ZNR_e_SerreSolari.Count > 0 Then
                writer.WriteStartElement("ZoneNON_e_SerreSolari")
                Dim zna As clZonaConfinante
                For Each zna In outINV_ZNR_e_SerreSolari
                    writer.WriteStartElement("ZoneNON_e_SerraSolare")
                    writer.WriteElementString("Id", Str(zna.Id))
                    writer.WriteElementString("Nome", zna.Descrizione)
                    ' Writes the numeric value of the zone type.
                    writer.WriteElementString("TipoZNRindex", CType(zna.TipoZNRindex, String))
                    zna.outINV_ZNR_Serra.WriteXml(writer)
                    writer.WriteStartElement("dispersioni")
                    For Each disp As clDispersione_11300 In zna.collDispersioni
                        ' Only tipoStrutt, AreaNetta and results are written for these
                        ' dispersions, under long names.
                        writer.WriteStartElement("Dispersione")
                        writer.WriteElementString("tipoStrutt", Str(disp.tipoStrutt))
                        writer.WriteElementString("AreaNetta", Str(disp.AreaNetta))
                        disp.OutINV.WriteXml(writer)
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            End If
        End If

        ' Same layout as the adjacent zones, but results come from outINV_ED_CONF and the element
        ' is AppartamentoConfinante.
        If Not IsNothing(outINV_EdificiConfinanti) Then
            If outINV_EdificiConfinanti.Count > 0 Then
                writer.WriteStartElement("EdificiConfinanti")
                Dim zna As clZonaConfinante
                For Each zna In outINV_EdificiConfinanti
                    writer.WriteStartElement("AppartamentoConfinante")
                    writer.WriteElementString("Id", Str(zna.Id))
                    writer.WriteElementString("Nome", zna.Descrizione)
                    zna.outINV_ED_CONF.WriteXml(writer)
                    writer.WriteStartElement("dispersioni")
                    For Each disp As clDispersione_11300 In zna.collDispersioni
                        writer.WriteStartElement("Dispersione")
                        writer.WriteElementString("tipoStrutt", Str(disp.tipoStrutt))
                        writer.WriteElementString("AreaNetta", Str(disp.AreaNetta))
                        disp.OutINV.WriteXml(writer)
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()

            End If
        End If


        ' Closes Risultati; closing the writer in SalvaXML finishes the document.
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Always returns True, because errors are resumed. It rebuilds the heated zones from the
    ''' database, replacing any current collection, then runs heating, cooling and hot-water loaders
    ''' in that order. Each loader matches CSV rows to zones by zone Id.
    ''' </summary>
    Public Function CaricaDaCSV_Cened() As Boolean
        On Error Resume Next
        CaricaDaCSV_Cened = False

        outINV_ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, FolderTemp, False)

        ' Must run before EsportaSoloUI and UI are read, so the export settings reflect the last
        ' GUID.
        CENED20.ClCENED_Plus_2_0.RecuperaLastGUID()
        If CENED20.ClCENED_Plus_2_0.EsportaSoloUI = False Then
            outINV_ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, False, False)
        Else
            ' Here only the zones of the selected UI are loaded, filtered by that UI's GUID.
            outINV_ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, CENED20.ClCENED_Plus_2_0.UI.GUID, True, False, False)
        End If


        CaricaDaCSV_Riscaldamento()
        CaricaDaCSV_Raffrescamento()

        CaricaDaCSV_ACS()

        CaricaDaCSV_Cened = True

    End Function


    ''' <summary>
    ''' Reads five comma-separated CSV files with headers from the "EtRisc-EtRaf" subfolder. For
    ''' each zone it selects rows with "ID = '&lt;id&gt;' AND [NOME VARIABILE] = '&lt;name&gt;'" and
    ''' uses a variable only when the row count is the one expected: 1 for scalars, 12 for months,
    ''' 24 or 26 for rows where only twelve are taken. Any other count leaves the zone's earlier
    ''' value in place.
    ''' </summary>
    Private Function CaricaDaCSV_Riscaldamento() As Boolean
        On Error Resume Next
        CaricaDaCSV_Riscaldamento = False

        Dim FolderTemp_logsCopia As String

        FolderTemp_logsCopia = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "EtRisc-EtRaf")

        Dim fileName As String

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "BilancioTermico.Risc.ZC.csv")
        Dim dt_BilancioRisc As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiSolari.ZC.csv")
        Dim dt_SolariRisc As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiInterni.ZC.csv")
        Dim dt_InterniRisc As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "Dispersioni.ZC.csv")
        Dim dt_Disp As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiDispersioni.Risc.ZC.csv")
        Dim dt_DispRisc As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        ' Nothing is loaded unless the heat-balance file has rows; the other four tables are used
        ' without this check.
        If Not dt_BilancioRisc Is Nothing AndAlso dt_BilancioRisc.Rows.Count > 0 Then
            Dim colonna_risultatoCENED As String = "VALORE"
            ' Removes duplicate rows over ID, variable, month and value; only the gamma_h_adj
            ' lookup reads this table, so repeated gamma rows collapse to twelve.
            Dim distinct_table As System.Data.DataTable = dt_BilancioRisc.DefaultView.ToTable(True, "ID", "NOME VARIABILE", "MESE DI RIFERIMENTO", colonna_risultatoCENED)
            Dim temp_string As String

            For Each zr As clZonaRiscaldata_11300 In outINV_ZoneRiscaldate
                ' The {0} placeholder is filled with each variable name below; the zone Id is
                ' inserted as text between quotes.
                temp_string = "ID = '" & zr.Id & "' AND [NOME VARIABILE] = '{0}'"

                ' ThetaI flags months with zero heating days; every monthly result for such a
                ' month is forced to 0 below.
                Dim ThetaI(11) As Boolean
                ' With no initializer, ThetaI_h keeps the previous zone's value when theta_i_h is
                ' not found exactly once.
                Dim ThetaI_h As Double
                Dim ThetaE(11) As Double
                Dim deltaTempDeltaT(11) As Double
                Dim theta_i_h_ThetaE(11) As Double

                Dim rows_temp(11) As DataRow

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "theta_i_h"))
                If rows_temp.Count = 1 Then
                    ThetaI_h = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "theta_e"))
                ' ThetaE first holds the twelve monthly outdoor temperatures and is consumed by
                ' the delta_t_h_adj step before being reused as scratch.
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                ' deltaT must be loaded before delta_t_h_adj, which divides by it.
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "deltaT"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        deltaTempDeltaT(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "delta_t_h_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11

                        Dim delta_t_h_adj As Double
                        ' For example, a value of 0.744 gives 0.744 × 1000 / 24 = 31, so the month
                        ' gets 31 days after rounding.
                        delta_t_h_adj = Val(rows_temp(i).Item(colonna_risultatoCENED)) * 1000 / 24

                        zr.outINV.ggMeseRiscaldamento(i) = Math.Round(delta_t_h_adj, 0, MidpointRounding.AwayFromZero)


                        ' This is a comparison: the flag is True when the rounded day count is 0.
                        ThetaI(i) = zr.outINV.ggMeseRiscaldamento(i) = 0

                        ' For example, ThetaI_h 20, ThetaE 5 and a value of 0.744 give (20 − 5) ×
                        ' 0.744 = 11.16, used later for Qd, Qg, Qa and Qu.
                        theta_i_h_ThetaE(i) = (ThetaI_h - ThetaE(i)) * Val(rows_temp(i).Item(colonna_risultatoCENED))
                        ' deltaTempDeltaT becomes the ratio of adjusted value to deltaT, such as
                        ' 0.744 / 0.744 = 1. A zero deltaT gives Infinity or NaN with Doubles
                        ' instead of an error.
                        deltaTempDeltaT(i) = Val(rows_temp(i).Item(colonna_risultatoCENED)) / deltaTempDeltaT(i)
                    Next
                End If


                ' q_i must return 26 rows; rows 1 to 12 are used, skipping row 0, and stored at
                ' index i − 1.
                rows_temp = dt_InterniRisc.Select(String.Format(temp_string, "q_i"))
                If rows_temp.Count = 26 Then
                    For i As Int16 = 1 To 12
                        ' For example, a value of 10 with ratio 1 stores 10 × 1 × 3.6 = 36; a
                        ' month flagged by ThetaI stores 0.
                        zr.outINV.risultatiH.Qi(i - 1) = IIf(ThetaI(i - 1), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i - 1) * 3.6)
                    Next
                End If

                ' ThetaE is reused here for q_si_s, to be added to q_si next; the outdoor
                ' temperatures are no longer needed at this point.
                rows_temp = dt_DispRisc.Select(String.Format(temp_string, "q_si_s"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If


                rows_temp = dt_SolariRisc.Select(String.Format(temp_string, "q_si"))
                ' Of the 24 q_si rows, only the first twelve are used, each added to the matching
                ' q_si_s value.
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qsol_i(i) = IIf(ThetaI(i), 0, (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                ' ThetaE now holds q_se_s, to be added to q_se in the next step.
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_se_s"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_se"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qsol_e(i) = IIf(ThetaI(i), 0, (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                ' The remaining monthly quantities are scaled by the ratio and 3.6, and are 0 in
                ' flagged months.
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_g"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qgn(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "deltaQ_t_r"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qr(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_v_adj_h"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.QHv_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_l_adj_net_h"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.QH_ht_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                ' gamma_h_adj is the only lookup against the de-duplicated table.
                rows_temp = distinct_table.Select(String.Format(temp_string, "gamma_h_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.gammaH_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "eta_g_h_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.etaH_gn_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                ' QH_nd is scaled by 3.6 only, not by the ratio.
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "q_n_h_adj_fraz"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.QH_nd(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * 3.6)
                    Next
                End If


                ' ThetaE is reused for h_esterno_op. For example, op 2 plus tr 3 gives Qd = 5 ×
                ' 11.16 × 3.6 = 200.88. These transmission terms are not zeroed in flagged months.
                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_esterno_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_esterno_tr"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qd(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_terreno_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qg(i) = Val(rows_temp(i).Item(colonna_risultatoCENED)) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                ' Same op-plus-tr pattern as Qd, giving Qa.
                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_zac_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_zac_tr"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qa(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                ' h_t_znc must return 24 rows but h_t_ss only 12; both are needed for Qu to be
                ' set.
                rows_temp = dt_DispRisc.Select(String.Format(temp_string, "h_t_znc"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_DispRisc.Select(String.Format(temp_string, "h_t_ss"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiH.Qu(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If


                ' QH_tr = Qd + Qg + Qu + Qa + Qr − Qsol_e; a term not loaded above keeps its
                ' earlier value from the zone's outINV.
                For i As Int16 = 0 To 11
                    zr.outINV.risultatiH.QH_tr(i) = zr.outINV.risultatiH.Qd(i) + zr.outINV.risultatiH.Qg(i) + zr.outINV.risultatiH.Qu(i) + zr.outINV.risultatiH.Qa(i) + zr.outINV.risultatiH.Qr(i) - zr.outINV.risultatiH.Qsol_e(i)
                Next


                ' The month in the CSV is zero-based, hence +1; for example, 9 becomes October.
                ' The date uses the current year, and an invalid day/month pair raises an error
                ' that is resumed, leaving the earlier date.
                Dim Giorno As Integer
                Dim Mese As Integer
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "g_i_h_adj"))
                If rows_temp.Count = 1 Then
                    Giorno = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "m_i_h_adj"))
                If rows_temp.Count = 1 Then
                    Mese = Val(rows_temp(0).Item(colonna_risultatoCENED)) + 1
                    zr.outINV.primoGiornoH = New DateTime(DateTime.Today.Year, Mese, Giorno)
                End If

                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "g_f_h_adj"))
                If rows_temp.Count = 1 Then
                    Giorno = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If
                rows_temp = dt_BilancioRisc.Select(String.Format(temp_string, "m_f_h_adj"))
                If rows_temp.Count = 1 Then
                    Mese = Val(rows_temp(0).Item(colonna_risultatoCENED)) + 1
                    zr.outINV.ultimoGiornoH = New DateTime(DateTime.Today.Year, Mese, Giorno)
                End If
                ThetaI = Nothing
                rows_temp = Nothing
                ThetaE = Nothing
                theta_i_h_ThetaE = Nothing
                ' Stored after all monthly heating values are in place, so risultatiHprimo
                ' receives the completed risultatiH.
                zr.outINV.risultatiHprimo = zr.outINV.risultatiH
            Next
            distinct_table = Nothing
        End If

        dt_BilancioRisc = Nothing
        dt_SolariRisc = Nothing
        dt_InterniRisc = Nothing
        dt_Disp = Nothing
        dt_DispRisc = Nothing

        ' True is returned even if reading failed, because errors are resumed.
        CaricaDaCSV_Riscaldamento = True


    End Function


    ''' <summary>
    ''' Mirrors the heating loader with the cooling files and variable names (_c suffixes,
    ''' theta_i_c, eta_l_c_adj). It writes into risultatiC, ggMeseRaffrescamento, primoGiornoC and
    ''' ultimoGiornoC, with the same expected row counts.
    ''' </summary>
    Private Function CaricaDaCSV_Raffrescamento() As Boolean
        On Error Resume Next
        CaricaDaCSV_Raffrescamento = False

        Dim FolderTemp_logsCopia As String

        FolderTemp_logsCopia = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "EtRisc-EtRaf")

        Dim fileName As String

        ' Only the balance and dispersion files differ from heating; the solar, internal and
        ' dispersion tables come from the same files.
        fileName = IO.Path.Combine(FolderTemp_logsCopia, "BilancioTermico.Raf.ZC.csv")
        Dim dt_BilancioRaf As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiSolari.ZC.csv")
        Dim dt_SolariRaf As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiInterni.ZC.csv")
        Dim dt_InterniRaf As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "Dispersioni.ZC.csv")
        Dim dt_Disp As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        fileName = IO.Path.Combine(FolderTemp_logsCopia, "ApportiDispersioni.Raf.ZC.csv")
        Dim dt_DispRaf As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")


        If Not dt_BilancioRaf Is Nothing AndAlso dt_BilancioRaf.Rows.Count > 0 Then
            Dim colonna_risultatoCENED As String = "VALORE"
            Dim distinct_table As System.Data.DataTable = dt_BilancioRaf.DefaultView.ToTable(True, "ID", "NOME VARIABILE", "MESE DI RIFERIMENTO", colonna_risultatoCENED)
            Dim temp_string As String

            For Each zr As clZonaRiscaldata_11300 In outINV_ZoneRiscaldate
                temp_string = "ID = '" & zr.Id & "' AND [NOME VARIABILE] = '{0}'"

                Dim ThetaI(11) As Boolean
                Dim ThetaI_h As Double
                Dim ThetaE(11) As Double
                Dim deltaTempDeltaT(11) As Double
                Dim theta_i_h_ThetaE(11) As Double

                Dim rows_temp(11) As DataRow

                ' The cooling set-point goes into the variable named ThetaI_h, which has no
                ' initializer and so carries over between zones when not found.
                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "theta_i_c"))
                If rows_temp.Count = 1 Then
                    ThetaI_h = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "theta_e"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "deltaT"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        deltaTempDeltaT(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "delta_t_c_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11

                        Dim delta_t_c_adj As Double
                        delta_t_c_adj = Val(rows_temp(i).Item(colonna_risultatoCENED)) * 1000 / 24

                        zr.outINV.ggMeseRaffrescamento(i) = Math.Round(delta_t_c_adj, 0, MidpointRounding.AwayFromZero)


                        ' Flags months with zero cooling days; their gain and balance terms become
                        ' 0 below.
                        ThetaI(i) = zr.outINV.ggMeseRaffrescamento(i) = 0

                        theta_i_h_ThetaE(i) = (ThetaI_h - ThetaE(i)) * Val(rows_temp(i).Item(colonna_risultatoCENED))
                        ' Same ratio as in heating; a zero deltaT gives Infinity or NaN rather
                        ' than an error.
                        deltaTempDeltaT(i) = Val(rows_temp(i).Item(colonna_risultatoCENED)) / deltaTempDeltaT(i)
                    Next
                End If


                ' As in heating, 26 rows are required and rows 1 to 12 are used.
                rows_temp = dt_InterniRaf.Select(String.Format(temp_string, "q_i"))
                If rows_temp.Count = 26 Then
                    For i As Int16 = 1 To 12
                        zr.outINV.risultatiC.Qi(i - 1) = IIf(ThetaI(i - 1), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i - 1) * 3.6)
                    Next
                End If

                ' ThetaE is reused for q_si_s before the q_si step.
                rows_temp = dt_DispRaf.Select(String.Format(temp_string, "q_si_s"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If


                rows_temp = dt_SolariRaf.Select(String.Format(temp_string, "q_si"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qsol_i(i) = IIf(ThetaI(i), 0, (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_se_s"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_se"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qsol_e(i) = IIf(ThetaI(i), 0, (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_g"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qgn(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "deltaQ_t_r"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qr(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_v_adj_c"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.QCv_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_l_adj_net_c"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.QC_ht_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * deltaTempDeltaT(i) * 3.6)
                    Next
                End If

                ' gamma_c_adj is read from the de-duplicated table.
                rows_temp = distinct_table.Select(String.Format(temp_string, "gamma_c_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.gammaC_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "eta_l_c_adj"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.etaC_ls_EFF(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)))
                    Next
                End If

                ' QC_nd is scaled by 3.6 only.
                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "q_n_c_adj_fraz"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.QC_nd(i) = IIf(ThetaI(i), 0, Val(rows_temp(i).Item(colonna_risultatoCENED)) * 3.6)
                    Next
                End If


                ' From here ThetaE holds the op component added to each tr component, multiplied
                ' by theta_i_h_ThetaE.
                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_esterno_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_esterno_tr"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qd(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_terreno_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qg(i) = Val(rows_temp(i).Item(colonna_risultatoCENED)) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_zac_op"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_Disp.Select(String.Format(temp_string, "h_zac_tr"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qa(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If

                rows_temp = dt_DispRaf.Select(String.Format(temp_string, "h_t_znc"))
                If rows_temp.Count = 24 Then
                    For i As Int16 = 0 To 11
                        ThetaE(i) = Val(rows_temp(i).Item(colonna_risultatoCENED))
                    Next
                End If

                rows_temp = dt_DispRaf.Select(String.Format(temp_string, "h_t_ss"))
                If rows_temp.Count = 12 Then
                    For i As Int16 = 0 To 11
                        zr.outINV.risultatiC.Qu(i) = (ThetaE(i) + Val(rows_temp(i).Item(colonna_risultatoCENED))) * theta_i_h_ThetaE(i) * 3.6
                    Next
                End If


                ' QC_tr is built with the same formula as QH_tr.
                For i As Int16 = 0 To 11
                    zr.outINV.risultatiC.QC_tr(i) = zr.outINV.risultatiC.Qd(i) + zr.outINV.risultatiC.Qg(i) + zr.outINV.risultatiC.Qu(i) + zr.outINV.risultatiC.Qa(i) + zr.outINV.risultatiC.Qr(i) - zr.outINV.risultatiC.Qsol_e(i)
                Next

                Dim Giorno As Integer
                Dim Mese As Integer
                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "g_i_c_adj"))
                If rows_temp.Count = 1 Then
                    Giorno = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If
                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "m_i_c_adj"))
                If rows_temp.Count = 1 Then
                    ' The zero-based month +1 and the current year build the first cooling day; an
                    ' invalid date is skipped.
                    Mese = Val(rows_temp(0).Item(colonna_risultatoCENED)) + 1
                    zr.outINV.primoGiornoC = New DateTime(DateTime.Today.Year, Mese, Giorno)
                End If

                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "g_f_c_adj"))
                If rows_temp.Count = 1 Then
                    Giorno = Val(rows_temp(0).Item(colonna_risultatoCENED))
                End If
                rows_temp = dt_BilancioRaf.Select(String.Format(temp_string, "m_f_c_adj"))
                If rows_temp.Count = 1 Then
                    Mese = Val(rows_temp(0).Item(colonna_risultatoCENED)) + 1
                    zr.outINV.ultimoGiornoC = New DateTime(DateTime.Today.Year, Mese, Giorno)
                End If
                ThetaI = Nothing
                rows_temp = Nothing
                ThetaE = Nothing
                theta_i_h_ThetaE = Nothing
                ' Stored after all monthly cooling values are filled.
                zr.outINV.risultatiCprimo = zr.outINV.risultatiC
            Next

            distinct_table = Nothing
        End If

        dt_BilancioRaf = Nothing
        dt_SolariRaf = Nothing
        dt_InterniRaf = Nothing
        dt_Disp = Nothing
        dt_DispRaf = Nothing

        CaricaDaCSV_Raffrescamento = True

    End Function

    ''' <summary>
    ''' Reads EtACS.csv straight from the logs folder, not from the subfolder. It matches rows on
    ''' the "ID ZONA" column and writes hot-water values into each zone. Scalars need exactly one
    ''' row; list values append every matching row.
    ''' </summary>
    Private Function CaricaDaCSV_ACS() As Boolean
        On Error Resume Next
        CaricaDaCSV_ACS = False

        Dim fileName As String

        fileName = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "EtACS.csv")
        Dim dt_acs As System.Data.DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fileName, True, ",")

        If Not dt_acs Is Nothing AndAlso dt_acs.Rows.Count > 0 Then
            For Each zr As clZonaRiscaldata_11300 In outINV_ZoneRiscaldate
                Dim colonna_risultatoCENED As String = "VALORE"
                Dim filtro As String
                Dim riga As DataRow()
                Dim temp_string As String
                ' This file's zone column is "ID ZONA", not "ID" as in the heating and cooling
                ' files.
                temp_string = "[ID ZONA] = '" & zr.Id & "' AND [NOME VARIABILE] = '{0}'"

                filtro = String.Format(temp_string, "theta_er")
                riga = dt_acs.Select(filtro)
                If riga.Count = 1 Then
                    ' Sets the zone's own tetaEr and _tetaO, which WriteXml then stores as tetaEr
                    ' and tetaO.
                    zr.tetaEr = Val(riga(0).Item(colonna_risultatoCENED))
                End If

                filtro = String.Format(temp_string, "theta_0")
                riga = dt_acs.Select(filtro)
                If riga.Count = 1 Then
                    zr._tetaO = Val(riga(0).Item(colonna_risultatoCENED))
                End If

                ' This filter has no zone condition, so the single s_subalterno row is copied to
                ' every zone; with more than one row, nothing is set.
                filtro = "[NOME VARIABILE] = 's_subalterno'"
                riga = dt_acs.Select(filtro)
                If riga.Count = 1 Then
                    zr.outINV.Qhw_2013_SUtile_UI_ZRconACS = Val(riga(0).Item(colonna_risultatoCENED))
                End If

                filtro = String.Format(temp_string, "n_u_calcolo")
                riga = dt_acs.Select(filtro)
                If riga.Count > 0 Then
                    For Each rr As DataRow In riga
                        ' Values are added to the existing lists without clearing them, so running
                        ' this twice on the same zones doubles the entries.
                        zr.outINV.Qhw_2013_Nu.Add(Val(rr.Item(colonna_risultatoCENED)))
                    Next
                End If

                filtro = String.Format(temp_string, "a")
                riga = dt_acs.Select(filtro)
                If riga.Count > 0 Then
                    For Each rr As DataRow In riga
                        zr.outINV.Qhw_2013_a.Add(Val(rr.Item(colonna_risultatoCENED)))
                    Next
                End If

                filtro = String.Format(temp_string, "b")
                riga = dt_acs.Select(filtro)
                If riga.Count = 1 Then
                    zr.outINV.Qhw_2013_b = Val(riga(0).Item(colonna_risultatoCENED))
                End If

                'V_w DIVENTA v_w

                filtro = String.Format(temp_string, "v_w")
                riga = dt_acs.Select(filtro)
                If riga.Count > 0 Then
                    For Each rr As DataRow In riga
                        ' Each v_w value is multiplied by 1000 before it is stored.
                        zr.outINV.Qhw_2013_Vw.Add(Val(rr.Item(colonna_risultatoCENED)) * 1000)
                    Next
                End If

                ' Takes the Gennaio row of q_nw_m from a de-duplicated copy of the file; that copy
                ' is rebuilt for each zone.
                filtro = String.Format(temp_string, "q_nw_m") & " AND [MESE DI RIFERIMENTO] = 'Gennaio'"
                Dim dt_distinti As DataTable = dt_acs.DefaultView.ToTable(True, "ID ZONA", "NOME VARIABILE", "MESE DI RIFERIMENTO", colonna_risultatoCENED)
                riga = dt_distinti.Select(filtro)

                If riga.Count > 0 Then
                    ' For example, a January value of 10 gives 10 × 365 / 31 × 3.6 ≈ 423.87.
                    zr.outINV.Qhw_2013 = Val(riga(0).Item(colonna_risultatoCENED)) * 365 / 31 * 3.6
                End If
                riga = Nothing
            Next
        End If
        dt_acs = Nothing

        CaricaDaCSV_ACS = True

    End Function
End Class
