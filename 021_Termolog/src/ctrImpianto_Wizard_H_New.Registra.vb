' Writes the heating setup chosen in this wizard into the building model. Registra checks the
' terminal choices and then loops over the real-estate units. For each unit it registers the
' distribution branches and, if that succeeds, adds the generation side: a thermal plant plus a
' generator of the chosen type. At the end each heated zone saves its branches. SalvaImpostazioni
' and CaricaImpostazioni store the control states as one pipe-delimited text file in the temp
' folder, using the same field order, and Registra calls SalvaImpostazioni first. Most methods use
' On Error Resume Next, so a statement that fails is skipped and execution continues.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio.EsternoVerticale
Imports TERMOLOG.Pareti

Partial Public Class ctrImpianto_Wizard_H_New
    Inherits UserControl

    ''' <summary>
    ''' Builds the thermal plant and one generator for the hydronic heating of unit nUI. nGeneratore
    ''' is a running counter passed ByRef and shared with the other generation routines, so the
    ''' caller sees the incremented value.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_HW(ByVal nUI As Integer, ByRef nGeneratore As Integer)

        ' Because errors resume at the next statement, a failure such as CInt on a non-numeric
        ' year box leaves that property unchanged while the rest still runs.
        On Error Resume Next
        If Not PanelHAria.Enabled Then Return
        If Not cmbRisc_Idronico.Enabled Then Return

        ' When units are not independent, only unit 0 gets a plant; every later unit returns here.
        If Not chkH_Indipendenti.Checked Then
            If nUI > 0 Then Return
        End If

        Dim guidCT As String = ""
        Dim CT As New cl_CentraleTermica
        SettaRipartizione(CT)
        ' The service is H when SoloH is set. It is HW only when the building is not flagged as
        ' lacking DHW and Combinata is set; otherwise it is H.
        If SoloH Then
            CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        Else
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 And Combinata Then
                CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
            Else
                CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
            End If
        End If
        ' The default name is built from the plant count before the Add below; for example, with 2
        ' existing plants it is built from 2.
        CT.Nome = cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
        ' Links to the last heating system in the list. In Registra this runs right after
        ' Registra_SI_Ramificazioni_H_Idro returned True for the same unit.
        CT.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H(ClGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
        CT.bool31 = False
        If Not SoloH And Combinata Then
            ' The DHW system is looked up per unit in DizionarioGUIDW, falling back to the last
            ' DHW system when the unit has no entry.
            If DizionarioGUIDW.ContainsKey(nUI) Then
                CT.GUID_SI_W = DizionarioGUIDW(nUI)
            Else
                CT.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
            End If
            CT.CombinataHW_ConPrioritaW = True
        End If

        ' The GUID and service are copied out now because CT is released below, and the generator
        ' is attached through these two values.
        guidCT = CT.GUID

        Dim servizioCT As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CT.Servizio

        ClGlobal.edificio.CentraliTermiche.Add(CT)

        ' For a reversible heat pump also used for cooling, a clone with service C and a new GUID
        ' is added. The two plants reference each other through GuidIbrida, and the cooling
        ' plant's GUID is stored per unit in guidAltraCTIdro.
        If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
            Dim ctRaff As cl_CentraleTermica = CT.Clone()
            ctRaff.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
            ctRaff.GUID = Guid.NewGuid().ToString()
            ClGlobal.edificio.CentraliTermiche.Add(ctRaff)
            CT.GuidIbrida = ctRaff.GUID
            ctRaff.GuidIbrida = CT.GUID
            CT.Ibrida = True
            ctRaff.Ibrida = True
            guidAltraCTIdro.Add(nUI, ctRaff.GUID)
        End If

        CT = Nothing

        ' Both start at 0. The first checked terminal type wins (radiators, then floor panels,
        ' then fan coils), and if none is checked both stay 0.
        Dim mandata As Double = Nothing
        Dim ritorno As Double = Nothing

        If chkRAD_H.Checked Then
            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata, mandata, ritorno)
        ElseIf chkPAN_H.Checked Then
            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013, mandata, ritorno)
        ElseIf chkFAN_H.Checked Then
            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori, mandata, ritorno)
        End If

        ' Returning here leaves the plant, and any cooling twin, already added without a
        ' generator.
        If cmbRisc_Idronico.SelectedIndex < 0 Then Return

        ' gene is the generator's database record; its GUID_XML identifies the XML that the typed
        ' generator loads and saves.
        Dim gene As New clGeneratore_DB(ClGlobal.folderTemp)
        nGeneratore += 1
        ' 0 is fossil fuel, 1 heat pump, 2 district heating, 3 biomass. Any other value creates no
        ' typed generator, but gene is still written at the end.
        Select Case Tipo_GENH_selezionato_idronico
            Case 0

                Dim G As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, guidCT, servizioCT, 2000)

                G.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                G.NomeGeneratore = G.NomeGeneratore & "_" & nGeneratore.ToString

                G.AnnoInstallazione = CInt(txtAnnoH.Text)
                G.AnnoManutenzione = CInt(txtAnnoManutenzione.Text)
                G.MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013

                G.prospetto31_GeneratoreDiRelazione = Not ClGlobal.edificio.CENTRALIZZATO_ACS And servizioCT = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                G.CaricaDaXML(gene.GUID_XML, guidCT)

                ' With an archive id the catalogue data is imported over what was loaded from XML;
                ' the arguments 80, 70, 1 are passed as given.
                If ID_GenH_selezionato_idronico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(G, ID_GenH_selezionato_idronico, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)

                ' Missing DHW-side power values are taken from the heating ones. The minimum falls
                ' back to 30% of nominal: 24 gives 7.2.
                If G.Fi_gn_Pn_SempW = 0 Then G.Fi_gn_Pn_SempW = G.Fi_gn_Pn_Semp
                If G.Fi_gn_Pn_SempMINW = 0 Then
                    If Not G.Fi_gn_Pn_SempMIN = 0 Then
                        G.Fi_gn_Pn_SempMINW = G.Fi_gn_Pn_SempMIN
                    Else
                        G.Fi_gn_Pn_SempMINW = G.Fi_gn_Pn_Semp * 0.3
                    End If

                End If

                G.boolUtilizzaPerAPE = True
                ' Design temperatures are filled only where still 0. The mean test temperature is
                ' their average, so 45 and 35 give 40.
                If G.TemperaturaMandataProgetto = 0 Then G.TemperaturaMandataProgetto = mandata
                If G.TemperaturaRitornoProgetto = 0 Then G.TemperaturaRitornoProgetto = ritorno
                G.TemperaturaMediaProva = (G.TemperaturaMandataProgetto + G.TemperaturaRitornoProgetto) / 2
                G.Locked = False


                G.SalvaXML(gene.GUID_XML)

                gene.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                gene.NomeGeneratore = G.NomeGeneratore

            Case 1
                Dim G As New clPompaDiCalore(ClGlobal.folderTemp, guidCT, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, servizioCT)

                G.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                G.NomeGeneratore = G.NomeGeneratore & "_" & nGeneratore.ToString

                G.AnnoInstallazione = CInt(txtAnnoH.Text)
                G.AnnoManutenzione = CInt(txtAnnoManutenzione.Text)
                G.CaricaDaXML(gene.GUID_XML, guidCT)

                If ID_GenH_selezionato_idronico > 0 Then
                    Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(G, ID_GenH_selezionato_idronico, -1000)

                    ' If the imported service differs from the plant's, it is overwritten only
                    ' when the plant is H; for an HW plant the imported service stays.
                    If G.Servizio <> servizioCT Then
                        If servizioCT = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then G.Servizio = servizioCT
                    End If
                End If

                G.boolUtilizzaPerAPE = True

                If G.TemperaturaMandataProgetto = 0 Then G.TemperaturaMandataProgetto = mandata
                If G.TemperaturaRitornoProgetto = 0 Then G.TemperaturaRitornoProgetto = ritorno
                G.TemperaturaMediaProva = (G.TemperaturaMandataProgetto + G.TemperaturaRitornoProgetto) / 2

                ' The heating sink temperature defaults to the design flow temperature and the DHW
                ' sink temperature to 48.
                If G.TPozzoCaldo_RISC = 0 Then G.TPozzoCaldo_RISC = G.TemperaturaMandataProgetto
                If G.TPozzoCaldo_ACS = 0 Then G.TPozzoCaldo_ACS = 48

                G.Locked = False
                G.SalvaXML(gene.GUID_XML) '<----- SALVATAGGIO XML

                ' The stored category follows PompaElettrica rather than the absorption category
                ' used to construct G.
                If G.PompaElettrica Then
                    gene.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Else
                    gene.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                End If

                gene.NomeGeneratore = G.NomeGeneratore
                ' For the reversible case the record is flagged, given a new GUID, and that GUID
                ' is stored per unit in guidRevIdro, alongside the twin plant's GUID in
                ' guidAltraCTIdro.
                If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
                    gene.boolReversibile = True
                    gene.GUIDPDCReversibile = Guid.NewGuid().ToString()
                    guidRevIdro.Add(nUI, gene.GUIDPDCReversibile)
                End If


            Case 2
                Dim G As New clTeleriscaldamento(ClGlobal.folderTemp, guidCT, servizioCT)
                G.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                G.NomeGeneratore = G.NomeGeneratore & "_" & nGeneratore.ToString

                G.AnnoInstallazione = CInt(txtAnnoH.Text)
                G.AnnoManutenzione = CInt(txtAnnoManutenzione.Text)

                G.CaricaDaXML(gene.GUID_XML, guidCT)

                G.boolUtilizzaPerAPE = True
                G.Locked = False
                G.SalvaXML(gene.GUID_XML) '<----- SALVATAGGIO XML

                gene.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                gene.NomeGeneratore = G.NomeGeneratore

            Case 3
                Dim G As New clGeneratore_Biomassa(ClGlobal.folderTemp, guidCT, servizioCT)
                G.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                G.NomeGeneratore = G.NomeGeneratore & "_" & nGeneratore.ToString
                G.AnnoInstallazione = CInt(txtAnnoH.Text)
                G.AnnoManutenzione = CInt(txtAnnoManutenzione.Text)
                G.CaricaDaXML(gene.GUID_XML, guidCT)

                If ID_GenH_selezionato_idronico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(G, ID_GenH_selezionato_idronico, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)

                G.boolUtilizzaPerAPE = True

                If G.TemperaturaMandataProgetto = 0 Then G.TemperaturaMandataProgetto = mandata
                If G.TemperaturaRitornoProgetto = 0 Then G.TemperaturaRitornoProgetto = ritorno
                G.TemperaturaMediaProva = (G.TemperaturaMandataProgetto + G.TemperaturaRitornoProgetto) / 2

                G.Locked = False

                G.SalvaXML(gene.GUID_XML) '<----- SALVATAGGIO XML

                gene.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                gene.NomeGeneratore = G.NomeGeneratore

        End Select

        ' Common to every case: link the record to the plant by GUID, set priority 1 and no
        ' alternation, then write it to the database.
        gene.GUIDCentraleTermica = guidCT
        gene.Priorita = 1
        gene.boolAlternato = False
        gene.writeOnDB(Nothing)

    End Sub

    ''' <summary>
    ''' Returns False only when a terminal check fails. Otherwise errors are resumed past and the
    ''' result is True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        ' Settings are saved before validation, so the choices persist even when False is
        ' returned; this also fills the ZoneAttive lists.
        SalvaImpostazioni()

        Application.DoEvents()

        ' The heated zones are loaded from the database, unfiltered, only the first time.
        If ZoneRiscaldate Is Nothing Then

            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)

        End If
        ' Same checks as Controlla, but each failure shows a message and stops before anything is
        ' written.
        If chkIdronico.Checked Then
            If Not chkRAD_H.Checked And Not chkPAN_H.Checked And Not chkFAN_H.Checked Then
                MsgBox("Seleziona almeno un tipo di terminale", vbInformation, My.Resources.Attenzione)
                Return False
            End If
        End If
        If chkDiretto.Checked Then
            If Not chkSPLIT_H.Checked And Not chkCAM_H.Checked Then
                MsgBox("Seleziona almeno un tipo di terminale", vbInformation, My.Resources.Attenzione)
                Return False
            End If
        End If
        If chkAria.Checked Then
            If Not chkARIA_H.Checked Then
                MsgBox("Seleziona il terminale", vbInformation, My.Resources.Attenzione)
                Return False
            End If

        End If

        ' One counter spans all units and all three kinds of generation, so generator names get
        ' increasing suffixes.
        Dim nGeneratori As Integer = 0
        For nUI As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            ' Generation is created only for units whose branches were registered.
            If Registra_SI_Ramificazioni_H_Idro(nUI) Then
                Registra_GENERAZIONE_H_HW(nUI, nGeneratori)
            End If
            If Registra_SI_Ramificazioni_H_Aereaulica(nUI) Then
                Registra_GENERAZIONE_H_Aeraulico(nUI, nGeneratori)
            End If
            If Registra_SI_Ramificazioni_H_Diretta(nUI) Then
                Registra_GENERAZIONE_H_Diretto(nUI, nGeneratori)
            End If
            Application.DoEvents()
        Next

        ' Branches are saved for every zone once, after all units are processed.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            ZR.Salva_Ramificazioni_2013()
        Next

        Return True
    End Function

    ''' <summary>
    ''' Filters Generatori by fluid, service and generator type, returning
    ''' "Id|Text|SistemaGenerazione|Utilizzo" strings with the enums written as integers. H accepts
    ''' heating, heating+DHW, heating+cooling and undefined; C accepts cooling, heating+cooling and
    ''' undefined; HC accepts only heating+cooling and undefined. Any other service skips the usage
    ''' filter. Only PDC and Biomassa restrict the generation system.
    ''' </summary>
    Private Function CaricaGeneratori(ByVal fluido As Archivi.Elementi.Generatore.E_FLUIDO, ByVal servizio As servizioBase, ByVal tipoGen As qualeGeneratore) As List(Of String)
        On Error Resume Next
        Dim Gens As New List(Of String)

        For i As Integer = 0 To Generatori.Count - 1

            If Not Generatori(i).Fluido = fluido Then Continue For

            Select Case servizio
                Case servizioBase.H
                    If Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.NON_DEFINITO AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO Then
                        Continue For
                    End If

                Case servizioBase.C
                    If Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.NON_DEFINITO AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO Then
                        Continue For
                    End If

                Case servizioBase.HC
                    If Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso
                        Not Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.NON_DEFINITO Then
                        Continue For
                    End If

            End Select

            Select Case tipoGen
                Case qualeGeneratore.PDC
                    If Generatori(i).SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then Continue For
                Case qualeGeneratore.Biomassa
                    If Generatori(i).SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA Then Continue For

            End Select

            Gens.Add(Generatori(i).Id.ToString & "|" & Generatori(i).Text & "|" & CInt(Generatori(i).SistemaGenerazione).ToString & "|" & CInt(Generatori(i).Utilizzo).ToString)

        Next

        Return Gens

    End Function

    ''' <summary>
    ''' The allocation type is fixed to heating thousandths. If txtMillesimi is not numeric, CDbl
    ''' fails and the value is left as it was.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As cl_CentraleTermica)
        On Error Resume Next
        CT.RipartisciImpianto = chkRipartisci.Checked
        CT.TipoRipartizioneImpianto = clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_millesimi_riscaldamento
        CT.ValoreRipartizioneImpianto = CDbl(txtMillesimi.Text)

    End Sub

    ''' <summary>
    ''' Reads the file matching SoloH and assigns 15 fields in the order SalvaImpostazioni writes
    ''' them. With a short or malformed file each failing assignment is skipped. The air
    ''' distribution combo is always reset to index 0.
    ''' </summary>
    Private Sub CaricaImpostazioni()
        On Error Resume Next
        Dim filePath As String

        If SoloH Then
            filePath = Path.Combine(ClGlobal.folderTemp, "wizard_h1_new.txt")
        Else
            filePath = Path.Combine(ClGlobal.folderTemp, "wizard_h2_new.txt")
        End If

        If Not File.Exists(filePath) Then Return

        Dim allText As String = File.ReadAllText(filePath)
        ' The trailing pipe written on save produces a 16th empty element, which is ignored.
        Dim txts() As String = allText.Split("|"c)

        ' Booleans were appended as True/False text, which CBool reads back.
        chkSPLIT_H.Checked = CBool(txts(0))
        chkCAM_H.Checked = CBool(txts(1))
        chkARIA_H.Checked = CBool(txts(2))
        chkRAD_H.Checked = CBool(txts(3))
        chkPAN_H.Checked = CBool(txts(4))
        chkFAN_H.Checked = CBool(txts(5))
        cmbRisc_Aria.Text = txts(6)
        cmbRisc_Diretto.Text = txts(7)
        cmbRisc_Idronico.Text = txts(8)


        txtAnnoH.Text = txts(9)
        txtAnnoManutenzione.Text = txts(10)
        txtTargaAria.Text = txts(11)
        txtTargaDiretto.Text = txts(12)
        txtTargaIdronico.Text = txts(13)
        cmbDistribuzioneIdro.SelectedIndex = CInt(txts(14))
        cmbDistribuzioneAria.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Each field is followed by "|". This also refreshes the active-zone lists and the unit
    ''' selector, and always returns True.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean

        On Error Resume Next
        Dim txt As New StringBuilder
        Dim filepath As String

        If SoloH Then
            filepath = Path.Combine(ClGlobal.folderTemp, "wizard_h1_new.txt")
        Else
            filepath = Path.Combine(ClGlobal.folderTemp, "wizard_h2_new.txt")
        End If

        txt.Append(chkSPLIT_H.Checked)
        txt.Append("|")
        txt.Append(chkCAM_H.Checked)
        txt.Append("|")
        txt.Append(chkARIA_H.Checked)
        txt.Append("|")
        txt.Append(chkRAD_H.Checked)
        txt.Append("|")
        txt.Append(chkPAN_H.Checked)
        txt.Append("|")
        txt.Append(chkFAN_H.Checked)
        txt.Append("|")
        txt.Append(cmbRisc_Aria.Text)
        txt.Append("|")
        txt.Append(cmbRisc_Diretto.Text)
        txt.Append("|")
        txt.Append(cmbRisc_Idronico.Text)
        txt.Append("|")

        txt.Append(txtAnnoH.Text)
        txt.Append("|")
        txt.Append(txtAnnoManutenzione.Text)
        txt.Append("|")
        txt.Append(txtTargaAria.Text)
        txt.Append("|")
        txt.Append(txtTargaDiretto.Text)
        txt.Append("|")
        txt.Append(txtTargaIdronico.Text)
        txt.Append("|")
        txt.Append(cmbDistribuzioneIdro.SelectedIndex)
        txt.Append("|")

        File.WriteAllText(filepath, txt.ToString)


        ' All three lists come from the same selector's Attive, each from a separate call.
        ZoneAttive_aria = CtrSI_ScegliUIIdro.Attive()
        ZoneAttive_diretto = CtrSI_ScegliUIIdro.Attive()
        ZoneAttive_idronico = CtrSI_ScegliUIIdro.Attive()

        ' With exactly one zone, the id of zone 1 is appended to each list.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            ZoneAttive_aria.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id)
            ZoneAttive_diretto.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id)
            ZoneAttive_idronico.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id)
        End If
        CtrSI_ScegliUIIdro.Registra()

        Return True
    End Function

    ''' <summary>
    ''' Returns True when no distribution kind is chosen; otherwise each chosen kind needs at least
    ''' one terminal. Unlike Registra it shows no message and does not resume on errors.
    ''' </summary>
    Public Function Controlla() As Boolean
        If Not chkAria.Checked And Not chkDiretto.Checked And Not chkIdronico.Checked Then Return True

        Dim OK As Boolean = True

        If chkIdronico.Checked Then
            If Not chkFAN_H.Checked And Not chkPAN_H.Checked And Not chkRAD_H.Checked Then
                OK = False
            End If
        End If
        If chkDiretto.Checked Then
            If Not chkCAM_H.Checked And Not chkSPLIT_H.Checked Then
                OK = False
            End If
        End If
        If chkAria.Checked Then
            If Not chkARIA_H.Checked Then
                OK = False
            End If
        End If

        Return OK

    End Function

End Class
