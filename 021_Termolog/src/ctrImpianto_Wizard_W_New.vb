' Domestic hot water step of the plant wizard: it lets the user pick separate or combined
' generation, a hot water generator (an electric boiler or one from the archive), the distribution
' type and the active zones, then writes them into the building model. New_Load prepares the
' controls and fills cmbACS through AggiornaGeneratori, which keeps lista_ID_genW and
' lista_tipo_GENW_idronico aligned with the combo items so one SelectedIndex reads all three.
' Registra must run SalvaImpostazioni first, because that call fills ZoneAttive_idronico. For each
' property unit it then creates a W plant system with branches in the heated zones and, when that
' succeeds, a thermal central and one generator. Registra_GENERAZIONE_W takes the last W system in
' the building list, so it must follow Registra_SI_Ramificazioni_W for the same unit.
Imports System.Text
Imports TERMOLOG.Archivi

Public Class ctrImpianto_Wizard_W_New
    ''' <summary>
    ''' Ids of the zones chosen as active, read with Contains against each zone Id; stays Nothing
    ''' until SalvaImpostazioni has run.
    ''' </summary>
    Private ZoneAttive_idronico As List(Of Integer)
    ''' <summary>
    ''' Read only when generation switches to "Combinata": if true, chkW_Indipendenti is set to
    ''' hDipendente.
    ''' </summary>
    Public hoH As Boolean
    Public hDipendente As Boolean

    ''' <summary>
    ''' Maps a property unit index to the GUID of the W plant system created for it; Registra clears
    ''' it and only the first GUID for an index is kept.
    ''' </summary>
    Public Property DizionarioGUIDW As New Dictionary(Of Integer, String)
    Public MostraUI As Boolean

    Private Enum TIPO_IDRONICO
        NIENTE = 0
        RADIATORE = 1
        PANNELLO = 2
        FANCOIL = 3
    End Enum

    Private ID_GenH_selezionato_idronico As Integer = 0
    Private Tipo_GENH_selezionato_idronico As Integer
    Private nome_GenH_selezionato_idronico As String = ""
    Private lista_tipo_GENH_idronico As New List(Of Integer)

    Private ID_GenH_selezionato_diretto As Integer = 0
    Private Tipo_GENH_selezionato_diretto As Integer
    Private nome_GenH_selezionato_diretto As String = ""
    Private lista_tipo_GENH_diretto As New List(Of Integer)
    Private ID_GenH_selezionato_aeraulico As Integer = 0
    Private Tipo_GENH_selezionato_aeraulico As Integer
    Private nome_GenH_selezionato_aeraulico As String = ""

    Private lista_tipo_GENH_aeraulico As New List(Of Integer)

    ''' <summary>
    ''' Zero stands for the electric boiler entry, which AggiornaGeneratori lists with ID 0; a
    ''' positive value makes the generator branches import data from the archive.
    ''' </summary>
    Private ID_GenW_selezionato As Integer = 0
    Private nome_GenW_selezionato As String = ""
    Private lista_tipo_GENW_idronico As New List(Of Integer)
    ''' <summary>
    ''' Chooses the Select Case branch in Registra_GENERAZIONE_W; it comes from the generator's
    ''' SistemaGenerazione.
    ''' </summary>
    Private Tipo_GENW_selezionato_idronico As Integer

    Private ID_GenC_selezionato As Integer = 0
    Private nome_GenC_selezionato As String = ""
    Private lista_tipo_GENC_idronico As New List(Of Integer)
    Private Tipo_GENC_selezionato_idronico As Integer

    Private ID_GenCselezionato_diretto As Integer = 0
    Private Tipo_GENC_selezionato_diretto As Integer
    Private nome_GenC_selezionato_diretto As String = ""
    Private lista_tipo_GENC_diretto As New List(Of Integer)

    Private ID_GenC_selezionato_aeraulico As Integer = 0
    Private Tipo_GENC_selezionato_aeraulico As Integer
    Private nome_GenC_selezionato_aeraulico As String = ""
    Private lista_tipo_GENC_aeraulico As New List(Of Integer)

    Private lista_ID_genH_idronico As New List(Of Integer)
    Private lista_ID_genH_aria As New List(Of Integer)
    Private lista_ID_genH_diretto As New List(Of Integer)
    ''' <summary>
    ''' Parallel to cmbACS.Items, so position 0 is always the boiler with ID 0 after
    ''' AggiornaGeneratori.
    ''' </summary>
    Private lista_ID_genW As New List(Of Integer)
    Private lista_ID_genC As New List(Of Integer)
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As Archivi.Elementi.clCollezioneGeneratori
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Public nonDaiWarning As Boolean

    ''' <summary>
    ''' Index 1 exists only when New_Load added "Combinata", so a building that can't combine always
    ''' reports False.
    ''' </summary>
    Public ReadOnly Property Combinata As Boolean
        Get
            Return cmbTipoGenerazione.SelectedIndex = 1
        End Get
    End Property

    ''' <summary>
    ''' Indexes 1 and 2 of cmbTipoDist are the analytic choices (without and with recirculation), so
    ''' any index above 0 counts.
    ''' </summary>
    Public ReadOnly Property hoAnalitico As Boolean
        Get
            If cmbTipoDist.SelectedIndex > 0 Then Return True
            Return False
        End Get
    End Property

    Private Sub PanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelTitolo.Paint
        ' Draws a one-pixel silver line along the bottom edge as a separator under the title.
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTitolo.Height - 1, PanelTitolo.Width, PanelTitolo.Height - 1)
    End Sub

    Private Sub cmbTipoGenerazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGenerazione.SelectedIndexChanged
        On Error Resume Next
        ' Choosing a hot water generator makes sense only for "Separata" (index 0);
        ' Registra_GENERAZIONE_W also checks cmbACS.Enabled, so combined generation creates no W
        ' generator here.
        cmbACS.Enabled = (cmbTipoGenerazione.SelectedIndex = 0)
        If cmbTipoGenerazione.SelectedIndex = 1 Then
            chkRipartisci.Checked = False
            txtTargaACS.Visible = False
            If hoH Then
                chkW_Indipendenti.Checked = hDipendente
            End If
        Else
            txtTargaACS.Visible = True
        End If

        ' The zone chooser, independence checkbox and its label appear only with more than one
        ' zone or unit, and only for separate generation.
        CtrSI_ScegliUIIdro.Visible = ((ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And cmbTipoGenerazione.SelectedIndex = 0)
        chkW_Indipendenti.Visible = ((ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And cmbTipoGenerazione.SelectedIndex = 0)
        Label6.Visible = ((ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1) And cmbTipoGenerazione.SelectedIndex = 0)

        chkRipartisci.Enabled = cmbACS.Enabled

        Button2.Enabled = cmbACS.Enabled
        lblPnW.Enabled = cmbACS.Enabled
        lblUMPnW.Enabled = cmbACS.Enabled
        txtW_PBoiler.Enabled = cmbACS.Enabled
        ' TargaACS runs last and sets txtTargaACS.Visible again, so its rule decides the final
        ' visibility of the plate field.
        TargaACS()

    End Sub

    Private Sub cmbACS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbACS.SelectedIndexChanged
        On Error Resume Next
        ' Reads the parallel lists at the combo index; with no selection the lookup raises, and
        ' under On Error Resume Next the previous ID and type remain.
        ID_GenW_selezionato = lista_ID_genW(cmbACS.SelectedIndex)
        nome_GenW_selezionato = cmbACS.Text

        ' The type list can be empty before AggiornaGeneratori has run, hence the guard.
        If lista_tipo_GENW_idronico.Count > 0 Then
            Tipo_GENW_selezionato_idronico = lista_tipo_GENW_idronico(cmbACS.SelectedIndex)
        End If
        ' The power field belongs to the electric boiler only (index 0); its value becomes
        ' PUtileNominale of the electric generator.
        lblPnW.Visible = (cmbACS.SelectedIndex = 0)
        txtW_PBoiler.Visible = (cmbACS.SelectedIndex = 0)
        TargaACS()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ' Opens the archive browser restricted to hot water generators; idSelezione stays 0 when
        ' the user picks nothing.
        Dim frmg As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI, -1, False, False, Nothing, False)
        frmg.StoSelezionandoGeneratore = True
        frmg.SoloACS = True
        frmg.ShowDialog()
        If frmg.idSelezione <> 0 Then
            Dim g As New Archivi.Elementi.Generatore
            g.RetrieveFromId(Strumenti.Programma.Nome_db, frmg.idSelezione)
            ' Items added here show brand and name, while entries from AggiornaGeneratori show the
            ' name only.
            cmbACS.Items.Add(g.Marca & " " & g.Nome)
            ' This fires cmbACS_SelectedIndexChanged before the lists have grown, so that
            ' handler's lookup fails. The ID, name and type are therefore assigned directly below.
            cmbACS.SelectedIndex = cmbACS.Items.Count - 1
            ID_GenW_selezionato = frmg.idSelezione
            nome_GenW_selezionato = cmbACS.Text
            lista_ID_genW.Add(ID_GenW_selezionato)
            ' Appended after the item so both lists keep the same length as cmbACS.Items and the
            ' new last index reads this generator.
            lista_tipo_GENW_idronico.Add(g.SistemaGenerazione)
            Tipo_GENW_selezionato_idronico = CInt(g.SistemaGenerazione)
            g = Nothing
        End If

    End Sub

    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        ' The volume entered here becomes ValoreRipartizioneImpianto in SettaRipartizione.
        lblVolume.Visible = chkRipartisci.Checked
        txtVolume.Visible = chkRipartisci.Checked
    End Sub

    ''' <summary>
    ''' Creates one W plant system for unit nUI and adds a branch for it in each zone; returns True
    ''' only when a system was created, which is what lets Registra go on to the generator. Without
    ''' independent units only unit 0 gets a system, and it covers the active zones of all units.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_W(ByVal nUI As Integer) As Boolean
        On Error Resume Next
        ' PanelACS is disabled in New_Load when the project says the building has no hot water
        ' system.
        If PanelACS.Enabled = False Then Return False
        If chkW_Indipendenti.Checked = False AndAlso nUI > 0 Then
            'Se non sono indipendenti ed è una UI superiore a zero esco!
            Return False
        End If
        Dim attiva As Boolean = False

        ' Looks for at least one active zone, limited to this unit's zones when units are
        ' independent, and stops at the first hit. Example: independent, unit with zones 4 and 5,
        ' active ids {5}: zone 4 gives False, zone 5 gives True and the loop exits.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkW_Indipendenti.Checked Then
                If zr.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    attiva = ZoneAttive_idronico.Contains(zr.Id)
                Else
                    attiva = False
                End If
            Else
                If ZoneAttive_idronico.Contains(zr.Id) Then
                    attiva = True
                Else
                    attiva = False
                End If
            End If
            If attiva Then
                Exit For
            End If
        Next
        If attiva = False Then Return False

        If chkW_Indipendenti.Checked Then
            Dim hoACS As Boolean = True
            ' An independent unit also needs at least one of its zones with hot water, otherwise
            ' no system is made for it.
            hoACS = ZoneRiscaldate.UI_Ha_Almeno_una_ZR_con_ACS(ClGlobal.edificio.UnitàImmobiliari(nUI).GUID)
            If hoACS = False Then Return False
        End If

        Dim ZRGuid As String = ""
        Dim sis As New Archivi.cl_SistemaImpiantistico_W
        ' Starts as tabular, with a regional override; the cmbTipoDist block below sets the flag
        ' again for indexes 0 to 2, so this value survives only when no index in that range is
        ' selected.
        sis.Distribuzione.boolTabellareIdronico = True
        If ClGlobal.prog.IsLombardia Then
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                If ClGlobal.edificio.CENTRALIZZATO_ACS Then sis.Distribuzione.boolTabellareIdronico = False
            Else
                sis.Distribuzione.boolTabellareIdronico = False
            End If
        End If
        sis.Codice = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
        sis.Nome = Archivi.cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, Archivi.clDati.E_SINGOLO_SERVIZIO.W, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        sis.RipartizioneAutomaticaCENED = chkRipartisci.Checked

        If cmbTipoDist.SelectedIndex = 0 Then
            'Tabellare
            sis.Distribuzione.boolTabellareIdronico = True
            sis.boolConRicircolo = False
        ElseIf cmbTipoDist.SelectedIndex = 1 Then
            'Analitico senza ricircolo
            sis.Distribuzione.boolTabellareIdronico = False
            sis.boolConRicircolo = False
        ElseIf cmbTipoDist.SelectedIndex = 2 Then
            'Analitico con ricircolo
            sis.Distribuzione.boolTabellareIdronico = False
            sis.boolConRicircolo = True
        End If
        ' The system GUID links the new branches to it and is what DizionarioGUIDW stores.
        ZRGuid = sis.GUID
        ClGlobal.edificio.SistemiImpiantistici_W.Add(sis)

        If DizionarioGUIDW.ContainsKey(nUI) = False Then DizionarioGUIDW.Add(nUI, ZRGuid)


        ' Repeats the activity test from the first loop, but here every zone gets a branch; zones
        ' that are not active or that have boolACSassente get one with boolAttiva_2013 False.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If chkW_Indipendenti.Checked Then
                If zr.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    attiva = ZoneAttive_idronico.Contains(zr.Id)
                Else
                    attiva = False
                End If
            Else
                If ZoneAttive_idronico.Contains(zr.Id) Then
                    attiva = True
                Else
                    attiva = False
                End If
            End If

            If zr.boolACSassente Then attiva = False

            ' In an active zone any earlier W branches are switched off, so the branch added next
            ' is the only active one.
            If attiva Then
                For I As Integer = 0 To zr.Ramificazioni_W.Count - 1
                    zr.Ramificazioni_W(I).boolAttiva_2013 = False
                Next
            End If

            zr.Ramificazioni_W.Add(New Archivi.cl_Ramificazione_W(ZRGuid))
            With zr.Ramificazioni_W(zr.Ramificazioni_W.Count - 1)
                ' The default name is numbered by the new branch count, so a zone that already had
                ' two W branches names this one after 3.
                .Nome = Archivi.cl_Ramificazione.CreaNome_Default(zr.Ramificazioni_W.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
                .boolAttiva_2013 = attiva
            End With
            ' Analytic distribution needs piping, so each zone gets one default secondary user
            ' pipe (length 1, outer diameter 15) tied to the zone and to the branch just added.
            If sis.Distribuzione.boolTabellareIdronico = False Then
                Dim t As New Archivi.clTubazione
                t.Lunghezza = 1
                t.Diametro_est = 15
                t.IDZR = zr.Id
                t.GUID_appartenenza = zr.Id
                t.GUID_Ramificazione_2013 = zr.Ramificazioni_W.Item(zr.Ramificazioni_W.Count - 1).GUID
                t.Servizio_2013 = ClGlobal.E_SERVIZIO.W
                t.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario


                ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(t)
            End If

        Next


        sis = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Adds a thermal central for hot water linked to the W system just created, and one generator
    ''' for it stored in the generator database. nGeneratore is shared by reference across units, so
    ''' names get the suffixes _1, _2 and so on in creation order.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_W(ByVal nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next
        Dim gguid As String = ""

        'se sono in UI > 0 ma non deve essere indipendente esco
        If PanelACS.Enabled And cmbTipoGenerazione.SelectedIndex = 0 And cmbACS.Enabled Then
            If chkW_Indipendenti.Checked = False AndAlso nUI > 0 Then
                'Se non sono indipendenti ed è una UI superiore a zero esco!
                Exit Sub
            End If

            Dim CT As New Archivi.cl_CentraleTermica

            SettaRipartizione(CT)
            CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
            CT.Nome = Archivi.cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
            ' Relies on the call order in Registra: the last W system in the list is the one
            ' Registra_SI_Ramificazioni_W just added for this unit.
            CT.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID

            ' True when hot water is not centralized, but forced to False as soon as an archive
            ' generator (index above 0 with a positive ID) is chosen.
            CT.bool31 = Not ClGlobal.edificio.CENTRALIZZATO_ACS
            If cmbACS.SelectedIndex > 0 And ID_GenW_selezionato > 0 Then
                CT.bool31 = False
            End If

            gguid = CT.GUID
            Dim TipoServizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CT.Servizio


            ClGlobal.edificio.CentraliTermiche.Add(CT)
            CT = Nothing

            ' One record per call; GUID_XML names the XML store that the generator objects load
            ' from and save to.
            Dim Dbgen As New clGeneratore_DB(ClGlobal.folderTemp)
            ' Index 0 is the electric boiler (Else branch); any other index is an archive
            ' generator, dispatched by its SistemaGenerazione value.
            If cmbACS.SelectedIndex > 0 Then
                nGeneratore += 1

                ' Value 0 builds a gas or fossil fuel generator, 1 a heat pump and 3 a biomass
                ' generator.
                Select Case Tipo_GENW_selezionato_idronico
                    Case 0
                        '-------------------------------------------------------------------
                        'Dati catastali
                        '-------------------------------------------------------------------
                        Dim g As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, gguid, TipoServizio, 2000)
                        g.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text
                        g.NomeGeneratore &= "_" & nGeneratore.ToString
                        g.AnnoInstallazione = txtAnnoW.Text

                        g.MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013
                        ' True only for non-centralized hot water on a W central with no archive
                        ' generator, matching the bool31 rule on the central.
                        g.prospetto31_GeneratoreDiRelazione = (Not ClGlobal.edificio.CENTRALIZZATO_ACS And TipoServizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W And ID_GenW_selezionato <= 0)
                        g.CaricaDaXML(Dbgen.GUID_XML, gguid)
                        If ID_GenW_selezionato > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(g, ID_GenW_selezionato, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        End If
                        ' The years are assigned again after loading and import, so the wizard's
                        ' year is the value that gets saved.
                        g.AnnoInstallazione = txtAnnoW.Text
                        g.AnnoManutenzione = txtAnnoW.Text
                        g.AnnoCostruzione = txtAnnoW.Text
                        g.boolUtilizzaPerAPE = True
                        ' Mean of design supply and return temperature, e.g. 70 and 50 give 60.
                        g.TemperaturaMediaProva = (g.TemperaturaMandataProgetto + g.TemperaturaRitornoProgetto) / 2
                        g.SalvaXML(Dbgen.GUID_XML)
                        g.Locked = False
                        Dbgen.GUIDCentraleTermica = gguid
                        Dbgen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        Dbgen.NomeGeneratore = g.NomeGeneratore
                        Dbgen.Priorita = 1
                        Dbgen.boolAlternato = False
                        ' Registers the generator under this central with priority 1 and no
                        ' alternation; this record ties the saved XML to the central through its
                        ' GUID.
                        Dbgen.writeOnDB(Nothing)
                    Case 1
                        '-------------------------------------------------------------------
                        'Dati catastali
                        '-------------------------------------------------------------------
                        Dim g As New clPompaDiCalore(ClGlobal.folderTemp, gguid, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TipoServizio)
                        g.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text
                        g.NomeGeneratore &= "_" & nGeneratore.ToString
                        g.AnnoInstallazione = txtAnnoW.Text

                        g.CaricaDaXML(Dbgen.GUID_XML, gguid)
                        If ID_GenW_selezionato > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(g, ID_GenW_selezionato, -1000)
                            ' If the archive import changed the service, it is set back to W so
                            ' the generator stays on the hot water central.
                            If Not TipoServizio = g.Servizio Then
                                If TipoServizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                                    g.Servizio = TipoServizio
                                End If
                            End If
                        End If
                        g.boolUtilizzaPerAPE = True
                        '7471 metto gli anni
                        g.AnnoInstallazione = txtAnnoW.Text
                        g.AnnoManutenzione = txtAnnoW.Text
                        g.AnnoCostruzione = txtAnnoW.Text
                        g.Locked = False
                        g.TemperaturaMediaProva = (g.TemperaturaMandataProgetto + g.TemperaturaRitornoProgetto) / 2
                        g.SalvaXML(Dbgen.GUID_XML)
                        Dbgen.GUIDCentraleTermica = gguid
                        If g.PompaElettrica Then
                            Dbgen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        Else
                            Dbgen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        End If
                        Dbgen.NomeGeneratore = g.NomeGeneratore
                        Dbgen.Priorita = 1
                        Dbgen.boolAlternato = False
                        Dbgen.writeOnDB(Nothing)
                    Case 2
                    Case 3

                        '-------------------------------------------------------------------
                        'Dati catastali
                        '-------------------------------------------------------------------
                        Dim g As New clGeneratore_Biomassa(ClGlobal.folderTemp, gguid, TipoServizio)
                        g.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text
                        g.NomeGeneratore &= "_" & nGeneratore.ToString
                        g.AnnoInstallazione = txtAnnoW.Text
                        g.AnnoManutenzione = txtAnnoW.Text
                        g.CaricaDaXML(Dbgen.GUID_XML, gguid)
                        If ID_GenW_selezionato > 0 Then
                            Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(g, ID_GenW_selezionato, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
                        End If
                        '7471 metto anno installazione
                        g.AnnoInstallazione = txtAnnoW.Text
                        g.AnnoManutenzione = txtAnnoW.Text
                        g.AnnoCostruzione = txtAnnoW.Text
                        g.boolUtilizzaPerAPE = True
                        g.Locked = False
                        g.TemperaturaMediaProva = (g.TemperaturaMandataProgetto + g.TemperaturaRitornoProgetto) / 2
                        g.SalvaXML(Dbgen.GUID_XML)
                        Dbgen.GUIDCentraleTermica = gguid
                        Dbgen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        Dbgen.NomeGeneratore = g.NomeGeneratore
                        Dbgen.Priorita = 1
                        Dbgen.boolAlternato = False
                        Dbgen.writeOnDB(Nothing)

                End Select


            Else

                ' Electric boiler: fixed electric fuel and efficiency 0.75, with the nominal power
                ' taken from the power field.
                nGeneratore += 1
                Dim g As New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, gguid, TipoServizio)
                g.NomeGeneratore &= "_" & nGeneratore.ToString
                'GESTIONE DATI CATASTALI regione Lombardia
                'acs
                g.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text
                g.CaricaDaXML(Dbgen.GUID_XML, gguid)
                g.Locked = False
                g.AnnoInstallazione = txtAnnoW.Text
                g.AnnoManutenzione = txtAnnoW.Text
                g.AnnoCostruzione = txtAnnoW.Text
                g.PUtileNominale = txtW_PBoiler.Value
                g.Combustibile = "Energia elettrica"
                g.cmbTipoGeneratore = 1
                g.EtaGn = 0.75
                g.boolUtilizzaPerAPE = True
                g.SalvaXML(Dbgen.GUID_XML)
                Dbgen.GUIDCentraleTermica = gguid
                Dbgen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                Dbgen.NomeGeneratore = g.NomeGeneratore
                Dbgen.Priorita = 1
                Dbgen.boolAlternato = False
                Dbgen.writeOnDB(Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the wizard's choices into the building. SalvaImpostazioni runs first because it also
    ''' fills ZoneAttive_idronico, which the per-unit step reads. Zones are loaded from the database
    ''' when the caller hasn't supplied them.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        SalvaImpostazioni()

        Application.DoEvents()
        DizionarioGUIDW.Clear()

        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)
        End If

        Dim nGeneratore As Integer = 0

        ' Each unit gets its system and then its generator in this order; nGeneratore carries on
        ' across units so generator names stay unique.
        For I As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

            If Registra_SI_Ramificazioni_W(I) Then
                Registra_GENERAZIONE_W(I, nGeneratore)
            End If

            Application.DoEvents()
        Next
        ' Branches are saved only after every unit is done, so each zone is written once with all
        ' the branches it received.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            zr.Salva_Ramificazioni_2013()
        Next

        Return True

    End Function

    Private Function Controlla() As Boolean
        On Error Resume Next

        Return True

    End Function

    ''' <summary>
    ''' Returns entries shaped "Id|Nome|SistemaGenerazione", for example "12|Name|1", which
    ''' AggiornaGeneratori splits on the pipe.
    ''' </summary>
    Private Function CaricaGeneratori() As List(Of String)
        Dim cheEsiste As Boolean = False
        On Error Resume Next

        Dim lg As New List(Of String)
        'carica ID_nome acs
        Dim fileGeneratori As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "ultimigeneratori_acs.txt")
        If System.IO.File.Exists(fileGeneratori) And cheEsiste Then
            Dim sr As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileGeneratori)
            Dim strLine As String
            While sr.EndOfStream = False
                strLine = sr.ReadLine
                If strLine <> "" Then lg.Add(strLine)
            End While
            sr.Close()
        End If


        ' Keeps generators used for heating or for heating and cooling that have a fluid; all
        ' others are skipped.
        For I As Integer = 0 To Generatori.Count - 1
            If Generatori(I).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO OrElse _
               Generatori(I).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO Then
            Else
                Continue For
            End If

            If Generatori(I).Fluido = Archivi.Elementi.Generatore.E_FLUIDO.NESSUNO Then Continue For

            lg.Add(Generatori(I).Id.ToString & "|" & Generatori(I).Nome & "|" & CInt(Generatori(I).SistemaGenerazione).ToString)
        Next

        Return lg

    End Function

    ''' <summary>
    ''' The split type is always by gross volume; only the on/off state and the value come from the
    ''' form.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As Archivi.cl_CentraleTermica)
        On Error Resume Next
        CT.RipartisciImpianto = chkRipartisci.Checked
        CT.TipoRipartizioneImpianto = Archivi.clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_volume_lordo
        CT.ValoreRipartizioneImpianto = txtVolume.Value


    End Sub
    ''' <summary>
    ''' Restores the values written by SalvaImpostazioni in the same field order: generation index,
    ''' generator text, boiler power, year. Without the file the defaults from New_Load stay;
    ''' setting the index also fires its change handler.
    ''' </summary>
    Private Sub CaricaImpostazioni()
        On Error Resume Next
        Dim fileImpostazioni As String = System.IO.Path.Combine(ClGlobal.folderTemp, "wizard_w_new.txt")
        If System.IO.File.Exists(fileImpostazioni) = False Then Exit Sub
        Dim s As String = System.IO.File.ReadAllText(fileImpostazioni)
        Dim parti() As String = s.Split("|")
        cmbTipoGenerazione.SelectedIndex = CInt(parti(0))
        cmbACS.Text = parti(1)
        txtW_PBoiler.Value = parti(2)
        txtAnnoW.Text = parti(3)
    End Sub

    ''' <summary>
    ''' Stores the form in the pipe-separated format CaricaImpostazioni reads; the trailing pipe
    ''' only adds an empty last field. The side effect of refreshing ZoneAttive_idronico is why
    ''' Registra calls it first.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean
        On Error Resume Next
        Dim sb As New StringBuilder
        Dim fileImpostazioni As String = System.IO.Path.Combine(ClGlobal.folderTemp, "wizard_w_new.txt")

        sb.Append(cmbTipoGenerazione.SelectedIndex)
        sb.Append("|")
        sb.Append(cmbACS.Text)
        sb.Append("|")
        sb.Append(txtW_PBoiler.Text)
        sb.Append("|")
        sb.Append(txtAnnoW.Text)
        sb.Append("|")
        System.IO.File.WriteAllText(fileImpostazioni, sb.ToString)

        ZoneAttive_idronico = CtrSI_ScegliUIIdro.Attive
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            ' With a single zone the chooser is hidden, so that zone's id (gb_Zone is read at
            ' index 1) is added to make it count as active.
            ZoneAttive_idronico.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id)
        End If

        Return True
    End Function
    ''' <summary>
    ''' With limita set, generation is forced to "Separata" and locked; otherwise the combo is only
    ''' unlocked.
    ''' </summary>
    Public Sub limitaSeparato(limita As Boolean)
        If limita Then cmbTipoGenerazione.SelectedIndex = 0
        cmbTipoGenerazione.Enabled = Not limita
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVolume, 1000000, Strumenti.Formattazione.DecimaliVolume, 0)
        ' Both numeric fields accept values up to 1000000, with the project's decimal settings for
        ' volume and power.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtW_PBoiler, 1000000, Strumenti.Formattazione.DecimaliW, 0)

    End Sub

    ''' <summary>
    ''' Rebuilds cmbACS and its parallel lists, reloading the archive only when forced or when none
    ''' is loaded yet. Example: one entry "12|X|1" gives items "Boiler elettrico", "X", IDs 0, 12
    ''' and types 0, 1.
    ''' </summary>
    Public Sub AggiornaGeneratori(forza As Boolean)

        On Error Resume Next
        'controllo sui generatori 
        If forza OrElse Generatori Is Nothing Then
            Generatori = New Archivi.Elementi.clCollezioneGeneratori
            Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, False, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti)

        End If

        'carica generatori (qui lo posso fare perchè non ha dati specifici impianto)
        Dim lg As List(Of String) = CaricaGeneratori()

        'carica ID_nome acs

        cmbACS.BeginUpdate()
        cmbACS.Items.Clear()
        lista_ID_genW.Clear()
        lista_tipo_GENW_idronico.Clear()
        ' The boiler entry always takes index 0 with ID 0 and type 0, which the generation code
        ' reads as the electric boiler.
        cmbACS.Items.Add("Boiler elettrico")
        lista_ID_genW.Add(0)
        lista_tipo_GENW_idronico.Add(0)

        Dim listaSolooNomi As New List(Of String)
        For I As Integer = 0 To lg.Count - 1
            listaSolooNomi.Add(lg(I).Split("|")(1))
            lista_ID_genW.Add(lg(I).Split("|")(0))
            lista_tipo_GENW_idronico.Add(CInt(lg(I).Split("|")(2)))

        Next
        cmbACS.Items.AddRange(listaSolooNomi.ToArray())
        ' Selecting index 0 fires the change handler, so the boiler becomes the current generator
        ' after every rebuild.
        If cmbACS.Items.Count > 0 Then cmbACS.SelectedIndex = 0
        cmbACS.EndUpdate()
        ToolTip1.SetToolTip(cmbACS, String.Format(My.Resources.Resources.Elenco_dei_0_generatori_con_fl0, cmbACS.Items.Count.ToString("N0")))

    End Sub

    ''' <summary>
    ''' Does nothing before New_Load has filled the combo; turning combination off also falls back
    ''' to "Separata".
    ''' </summary>
    Public Sub SetCombinata(bool As Boolean)
        If cmbTipoGenerazione.Items.Count = 0 Then Exit Sub
        cmbTipoGenerazione.Enabled = bool
        If bool = False Then
            cmbTipoGenerazione.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for a new run. Generators are loaded before CaricaImpostazioni so restored
    ''' text can match an item, and TargaACS runs last to settle visibility.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        chkRipartisci.Visible = ClGlobal.edificio.CENTRALIZZATO_ACS
        lblMillesimi.Visible = ClGlobal.edificio.CENTRALIZZATO_ACS
        Label1.Visible = ClGlobal.edificio.CENTRALIZZATO_ACS

        AggiornaGeneratori(False)

        'disabilita la parte ACS
        PanelACS.Enabled = Not (ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013)

        cmbTipoGenerazione.Items.Clear()
        cmbTipoGenerazione.Items.Add("Separata")
        Dim combinabile As Boolean = False
        ' Combination is offered only when heating and hot water are both centralized or both not,
        ' and never when hot water is disabled.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_ACS Then combinabile = True
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False And ClGlobal.edificio.CENTRALIZZATO_ACS = False Then combinabile = True
        If PanelACS.Enabled = False Then combinabile = False
        If combinabile Then
            cmbTipoGenerazione.Items.Add("Combinata")
        End If

        cmbTipoGenerazione.SelectedIndex = 0
        cmbTipoDist.SelectedIndex = 0

        ' Defaults for boiler power, year and split volume; CaricaImpostazioni replaces the first
        ' two when saved settings exist.
        txtW_PBoiler.Value = 1.2
        txtAnnoW.Text = Now.Year
        txtAnnoW.Visible = ClGlobal.prog.IsLombardia
        chkRipartisci.Enabled = ClGlobal.edificio.CENTRALIZZATO_ACS
        chkRipartisci.Checked = False
        txtVolume.Value = 10000

        chkSolareTermico.Enabled = ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0

        CtrSI_ScegliUIIdro.noSI = True
        CtrSI_ScegliUIIdro.New_Load()
        CtrSI_ScegliUIIdro.Enabled = True

        CtrSI_ScegliUIIdro.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1)
        chkW_Indipendenti.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1)
        Label6.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Or ClGlobal.edificio.UnitàImmobiliari.Count > 1)

        CaricaImpostazioni()
        TargaACS()

    End Sub

    ''' <summary>
    ''' The plate and year fields are hidden only for non-centralized hot water with separate
    ''' generation. This replaces the region-based year visibility set in New_Load.
    ''' </summary>
    Private Sub TargaACS()
        On Error Resume Next
        If ClGlobal.edificio.CENTRALIZZATO_ACS = False AndAlso cmbTipoGenerazione.SelectedIndex = 0 Then
            Label4.Visible = False
            txtTargaACS.Visible = False
            txtAnnoW.Visible = False
        Else
            Label4.Visible = True
            txtTargaACS.Visible = True
            txtAnnoW.Visible = True
        End If
    End Sub
End Class
