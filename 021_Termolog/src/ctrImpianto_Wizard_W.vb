' Builds the domestic hot water (ACS) part of a building's plant as one step of a wizard. New_Load
' stores the project, building and temp folder, fills the generator combo and restores the
' last-used settings. The combo handlers keep three index-aligned lists (cmbACS.Items,
' lista_ID_genW and lista_tipo_GENW_idronico), so the selected row maps to an archive ID and a
' generation-system code. Registra saves the settings and then, per building unit, creates a W
' plant system with one branch per heated zone. When that succeeds it creates an ACS plant room
' with one generator of the selected kind, and it finally saves each zone's branches. With
' centralized ACS only unit 0 goes through this, so one system and one generator serve the whole
' building.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrImpianto_Wizard_W
#Region "Privati"
    Private Enum TIPO_IDRONICO
        NIENTE
        RADIATORE
        PANNELLO
        FANCOIL
    End Enum
    ''' <summary>
    ''' Assigned only in New_Load, which must run before Registra; pFolderTemp is passed to every
    ''' generator object and XML record created here.
    ''' </summary>
    Private pProgettoCorrente As Archivi.clProgetto
    Private pEdificio As Archivi.Edificio.Edificio
    Private pFolderTemp As String = ""


    Dim ID_GenH_selezionato_idronico As Integer = 0
    Dim Tipo_GENH_selezionato_idronico As Integer
    Dim nome_GenH_selezionato_idronico As String = ""
    Dim lista_tipo_GENH_idronico As New List(Of Integer)


    Dim ID_GenH_selezionato_diretto As Integer = 0
    Dim Tipo_GENH_selezionato_diretto As Integer
    Dim nome_GenH_selezionato_diretto As String = ""
    Dim lista_tipo_GENH_diretto As New List(Of Integer)


    Dim ID_GenH_selezionato_aeraulico As Integer = 0
    Dim Tipo_GENH_selezionato_aeraulico As Integer
    Dim nome_GenH_selezionato_aeraulico As String = ""
    Dim lista_tipo_GENH_aeraulico As New List(Of Integer)


    ''' <summary>
    ''' Archive ID of the chosen ACS generator; 0 is the electric boiler row at index 0, so every
    ''' "&gt; 0" test below means an archive generator was chosen.
    ''' </summary>
    Dim ID_GenW_selezionato As Integer = 0
    Dim nome_GenW_selezionato As String = ""
    ''' <summary>
    ''' Parallel to cmbACS.Items and lista_ID_genW: entry i holds the generation-system code of row
    ''' i, which Registra_GENERAZIONE_W switches on (0 boiler, 1 heat pump, 2 district heating, 3
    ''' biomass).
    ''' </summary>
    Dim lista_tipo_GENW_idronico As New List(Of Integer)

    Dim Tipo_GENW_selezionato_idronico As Integer


    Dim ID_GenC_selezionato As Integer = 0
    Dim nome_GenC_selezionato As String = ""
    Dim lista_tipo_GENC_idronico As New List(Of Integer)


    Dim Tipo_GENC_selezionato_idronico As Integer


    Dim ID_GenCselezionato_diretto As Integer = 0
    Dim Tipo_GENC_selezionato_diretto As Integer
    Dim nome_GenC_selezionato_diretto As String = ""
    Dim lista_tipo_GENC_diretto As New List(Of Integer)

    Dim ID_GenC_selezionato_aeraulico As Integer = 0
    Dim Tipo_GENC_selezionato_aeraulico As Integer
    Dim nome_GenC_selezionato_aeraulico As String = ""
    Dim lista_tipo_GENC_aeraulico As New List(Of Integer)

    Dim lista_ID_genH_idronico As New List(Of Integer)
    Dim lista_ID_genH_aria As New List(Of Integer)
    Dim lista_ID_genH_diretto As New List(Of Integer)
    Dim lista_ID_genW As New List(Of Integer)
    Dim lista_ID_genC As New List(Of Integer)
#End Region

#Region "Pubblici"

    ''' <summary>
    ''' Maps a unit index to the GUID of the W system created for it; cleared at the start of
    ''' Registra, and a key already present is never overwritten. With centralized ACS only key 0
    ''' can be added.
    ''' </summary>
    Public Property DizionarioGUIDW As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Loaded on demand by AggiornaGeneratori; hidden from the designer so the collection is never
    ''' serialized into form code.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As Archivi.Elementi.clCollezioneGeneratori

    ''' <summary>
    ''' May be supplied by the host; if still Nothing when Registra runs, it is loaded from the
    ''' database for the whole building.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate

    Public nonDaiWarning As Boolean

#End Region

    ''' <summary>
    ''' True when the "Combinata" row is selected; New_Load adds that row only in some cases,
    ''' otherwise index 1 never exists and this stays False.
    ''' </summary>
    Public ReadOnly Property Combinata As Boolean
        Get
            Return cmbTipoGenerazione.SelectedIndex = 1
        End Get
    End Property

    ''' <summary>
    ''' Index 0 (separate generation) enables the ACS generator controls; index 1 disables them and
    ''' unchecks splitting. On Error Resume Next lets any failing line be skipped without stopping
    ''' the rest.
    ''' </summary>
    Private Sub cmbTipoGenerazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGenerazione.SelectedIndexChanged
        On Error Resume Next

        cmbACS.Enabled = (cmbTipoGenerazione.SelectedIndex = 0)

        If cmbTipoGenerazione.SelectedIndex = 1 Then ' se generazione combo, la ripartizione è assurda
            chkRipartisci.Checked = False
            txtTargaACS.Visible = False
            lblTargaACS.Visible = False
        Else
            txtTargaACS.Visible = True
            lblTargaACS.Visible = True
        End If

        ' The dependent controls copy cmbACS.Enabled, so they toggle together with the generator
        ' combo.
        chkRipartisci.Enabled = cmbACS.Enabled
        Button2.Enabled = cmbACS.Enabled
        lblGeneratoreACS.Enabled = cmbACS.Enabled
        lblPnW.Enabled = cmbACS.Enabled
        lblUMPnW.Enabled = cmbACS.Enabled
        txtW_PBoiler.Enabled = cmbACS.Enabled

    End Sub

    ''' <summary>
    ''' Translates the selected row into ID, name and type through the parallel lists; if the index
    ''' has no matching list entry the read fails, is skipped, and the previous ID stays in place.
    ''' </summary>
    Private Sub cmbACS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbACS.SelectedIndexChanged
        On Error Resume Next

        ID_GenW_selezionato = lista_ID_genW(cmbACS.SelectedIndex)
        nome_GenW_selezionato = cmbACS.Text
        If lista_tipo_GENW_idronico.Count > 0 Then
            Tipo_GENW_selezionato_idronico = lista_tipo_GENW_idronico(cmbACS.SelectedIndex)
        End If

        ' The power field is shown only for the electric boiler row, the only branch of
        ' Registra_GENERAZIONE_W that reads txtW_PBoiler.
        lblPnW.Visible = (cmbACS.SelectedIndex = 0)
        txtW_PBoiler.Visible = (cmbACS.SelectedIndex = 0)

        TargaACS()
    End Sub

    Private Sub chkEscludiW_CheckedChanged(sender As Object, e As EventArgs) Handles chkEscludiW.CheckedChanged
        'chkEscludiW.Checked è per utente ESPERTO, esclude il Wizard per la parte ACS. Il tutto agisce sulla SOLA finestra Wizard. Il SI di ACS non viene creato
        PanelACS.Enabled = Not chkEscludiW.Checked
        ' Excluding the ACS wizard also forces the solar thermal option on.
        If chkEscludiW.Checked Then
            chkSolareTermico.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the archive dialog limited to ACS generators; idSelezione 0 means the user closed it
    ''' without choosing. A chosen generator is appended as a new combo row and to both lists,
    ''' keeping them aligned: with the boiler plus 3 archive rows, the new row gets index 4 and each
    ''' list grows to 5 entries.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next

        Dim _frm As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE, -1, False, False, Nothing, False)
        _frm.StoSelezionandoGeneratore = True
        _frm.SoloACS = True
        _frm.ShowDialog()

        If _frm.idSelezione <> 0 Then 'Salva il generatore solo se l'utente non esce senza confermare

            Dim smartDB_GEN As New Archivi.Elementi.Generatore

            smartDB_GEN.RetrieveFromId(Programma.Nome_db, _frm.idSelezione)
            cmbACS.Items.Add(smartDB_GEN.Marca & " " & smartDB_GEN.Nome)
            ' Setting SelectedIndex runs cmbACS_SelectedIndexChanged before lista_ID_genW grows,
            ' so the handler cannot find the new index; the ID, name and type are assigned
            ' explicitly below.
            cmbACS.SelectedIndex = cmbACS.Items.Count - 1
            ID_GenW_selezionato = _frm.idSelezione
            nome_GenW_selezionato = cmbACS.Text
            lista_ID_genW.Add(ID_GenW_selezionato)
            lista_tipo_GENW_idronico.Add(smartDB_GEN.SistemaGenerazione)
            Tipo_GENW_selezionato_idronico = CInt(smartDB_GEN.SistemaGenerazione)

            smartDB_GEN = Nothing
        End If
    End Sub

    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        lblVolume.Enabled = chkRipartisci.Checked
        txtVolume.Enabled = chkRipartisci.Checked
    End Sub

    ''' <summary>
    ''' Scans every zone and returns True at the first one that belongs to the given unit and has
    ''' ACS; an empty collection or no match leaves the result False.
    ''' </summary>
    Private Function UI_Ha_Almeno_una_ZR_con_ACS(GUID_UI As String, ZoneRiscaldate As clCollezione_ZoneRiscaldate) As Boolean
        On Error Resume Next
        UI_Ha_Almeno_una_ZR_con_ACS = False
        For Each zr In ZoneRiscaldate
            If zr.GUID_UI = GUID_UI And Not zr.boolACSassente Then 'AGGIUNTO Non voglio che vengano create RAMIFICAZIONI per ZR senza ACS
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Creates one W system and adds a W branch to every zone in ZoneRiscaldate, not only those of
    ''' unit nUI. It returns True only when the system was created, which is what lets Registra go
    ''' on to the generation step. It returns False when the panel is disabled, for nUI &gt; 0 with
    ''' centralized ACS, or for a non-centralized unit with no ACS zone.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_W(nUI As Integer) As Boolean
        On Error Resume Next
        If Not PanelACS.Enabled Then Return False
        If pEdificio.CENTRALIZZATO_ACS AndAlso nUI > 0 Then Return False

        ' Stays True for centralized ACS, where the zone check is skipped.
        Dim almenoUnaZRconACS As Boolean = True 'L'impianto ACS viene creato se almeno UNA ZR è servita da ACS, a meno che la distribuzione sia centralizzata ossia raggruppi più UI.
        If Not pEdificio.CENTRALIZZATO_ACS Then
            almenoUnaZRconACS = UI_Ha_Almeno_una_ZR_con_ACS(pEdificio.UnitàImmobiliari(nUI).GUID, ZoneRiscaldate)
        End If

        If Not almenoUnaZRconACS AndAlso Not pEdificio.CENTRALIZZATO_ACS Then Return False

        Dim GUID_SI_W_Creato As String = ""

        Dim SI_w As cl_SistemaImpiantistico_W = New cl_SistemaImpiantistico_W()
        SI_w.Distribuzione.boolTabellareIdronico = True 'Il SI creato è tabellare per payload idraulico default

        ' In Lombardy the distribution becomes non-tabular unless the project is
        ' certification-only with non-centralized ACS: not SoloCERTIFICAZIONE gives False;
        ' SoloCERTIFICAZIONE with centralized ACS gives False; SoloCERTIFICAZIONE with individual
        ' ACS keeps True.
        If Archivi.ClGlobal.prog.IsLombardia Then    'Per la Lombardia solo 2013 e solo ACS centralizzata, per no TA TABELLARI 11300
            If Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                SI_w.Distribuzione.boolTabellareIdronico = False
            Else
                If Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS Then
                    SI_w.Distribuzione.boolTabellareIdronico = False
                End If
            End If
        End If


        SI_w.Codice = cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, 1)
        SI_w.Nome = cl_SistemaImpiantistico.CreaNome_Default(pEdificio, 1, 0)
        SI_w.RipartizioneAutomaticaCENED = chkRipartisci.Checked

        ' The GUID is captured before the system is added; it keys the dictionary and links every
        ' branch created below.
        GUID_SI_W_Creato = SI_w.GUID
        pEdificio.SistemiImpiantistici_W.Add(SI_w)
        If Not DizionarioGUIDW.ContainsKey(nUI) Then
            DizionarioGUIDW.Add(nUI, GUID_SI_W_Creato)
        End If

        ' Each call gives each zone one new branch, and a branch is active only if the zone
        ' belongs to this unit (or ACS is centralized) and has ACS. Example: 2 non-centralized
        ' units and 3 zones give 6 branches, 3 per call.
        For Each zr In ZoneRiscaldate
            Dim attiva As Boolean = True
            If Not pEdificio.CENTRALIZZATO_ACS AndAlso zr.GUID_UI <> pEdificio.UnitàImmobiliari(nUI).GUID Then
                attiva = False
            End If
            If zr.boolACSassente Then attiva = False

            zr.Ramificazioni_W.Add(New cl_Ramificazione_W(GUID_SI_W_Creato)) ' le ramificazioni W vengono create solo se il SI di riferimento è presente

            With zr.Ramificazioni_W(zr.Ramificazioni_W.Count - 1)

                ' The name uses the zone's branch count, so the nth W branch of a zone is named
                ' with n.
                .Nome = cl_Ramificazione.CreaNome_Default(zr.Ramificazioni_W.Count, 1)
                .boolAttiva_2013 = attiva

            End With

            ' For non-tabular distribution each zone gets a default pipe (length 1, outer diameter
            ' 15) tied to the zone and to the branch just added, stored among the secondary user W
            ' pipes.
            If Not SI_w.Distribuzione.boolTabellareIdronico Then
                Dim tub As New Archivi.clTubazione
                tub.Lunghezza = 1
                tub.Diametro_est = 15
                tub.IDZR = zr.Id
                tub.GUID_appartenenza = zr.Id
                tub.GUID_Ramificazione_2013 = zr.Ramificazioni_W(zr.Ramificazioni_W.Count - 1).GUID
                tub.Servizio_2013 = Archivi.ClGlobal.E_SERVIZIO.W
                tub.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario
                pEdificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(tub)
            End If

        Next

        SI_w = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Creates an ACS plant room linked to the last W system in the building, then one generator
    ''' record for it. It must run right after a successful Registra_SI_Ramificazioni_W so that
    ''' "last" is the system just created. nGeneratore is shared by reference across units, so
    ''' generator names get suffixes _1, _2 and so on in creation order. Exits early for a disabled
    ''' panel, combined generation, a disabled combo, or nUI &gt; 0 with centralized ACS.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_W(nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next
        If Not PanelACS.Enabled Then Exit Sub
        If cmbTipoGenerazione.SelectedIndex <> 0 Then Exit Sub
        If Not cmbACS.Enabled Then Exit Sub

        If pEdificio.CENTRALIZZATO_ACS AndAlso nUI > 0 Then Exit Sub
        Dim guidCT As String = ""
        Dim _CentraleTermica As New cl_CentraleTermica
        SettaRipartizione(_CentraleTermica)
        _CentraleTermica.Servizio = 1        ' Servizio 1 ACS
        _CentraleTermica.Nome = cl_CentraleTermica.CreaNome_Default(pEdificio.CentraliTermiche.Count)

        _CentraleTermica.GUID_SI_W = pEdificio.SistemiImpiantistici_W(pEdificio.SistemiImpiantistici_W.Count - 1).GUID
        ' Set for individual ACS, but cleared whenever an archive generator is chosen: individual
        ' ACS with the boiler row gives True, the same building with an archive row of ID 12 gives
        ' False.
        _CentraleTermica.bool31 = Not pEdificio.CENTRALIZZATO_ACS
        If cmbACS.SelectedIndex > 0 And ID_GenW_selezionato > 0 Then _CentraleTermica.bool31 = False

        guidCT = _CentraleTermica.GUID
        ' Service is read before the plant room reference is released, because every generator
        ' constructor below needs it.
        Dim serv_ct As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = _CentraleTermica.Servizio


        pEdificio.CentraliTermiche.Add(_CentraleTermica)
        _CentraleTermica = Nothing

        ' One XML record per call; its GUID_XML is the key under which the generator loads and
        ' saves its data.
        Dim GenDBxml As New clGeneratore_DB(pFolderTemp)


        ' Each kind follows the same order: build, copy the register code, add the counter to the
        ' name, load from XML, import archive data when an ID is set, and reapply the wizard year.
        ' After that it sets the test temperature, saves the XML and writes the database record
        ' with priority 1, not alternated.
        If cmbACS.SelectedIndex > 0 Then ' Scelta di un generatore generico
            nGeneratore += 1
            Select Case Tipo_GENW_selezionato_idronico
                Case 0 ' CALDAIE

                    Dim _Generatore As New clGeneratore_Gas_CombustibileFossile(pFolderTemp, guidCT, serv_ct, 2000)

                    _Generatore.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text

                    With _Generatore
                        .NomeGeneratore &= "_" & nGeneratore.ToString
                    End With

                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)

                    _Generatore.MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013


                    ' True only for individual ACS, ACS-only service and no archive ID; serv_ct is
                    ' always 1 here because the plant room was set to service 1 above.
                    _Generatore.prospetto31_GeneratoreDiRelazione = Not pEdificio.CENTRALIZZATO_ACS And serv_ct = 1 And ID_GenW_selezionato <= 0
                    _Generatore.CaricaDaXML(GenDBxml.GUID_XML, guidCT)

                    If ID_GenW_selezionato > 0 Then
                        Generatore.ImportaDaArchivio_Caldaia(_Generatore, ID_GenW_selezionato, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                    End If

                    ' The years are written again after the archive import, so the wizard year
                    ' replaces whatever the import set.
                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoManutenzione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoCostruzione = CInt(txtAnnoW.Value)

                    _Generatore.boolUtilizzaPerAPE = True
                    ' Mean of supply and return design temperatures, e.g. 80 and 70 give 75.
                    _Generatore.TemperaturaMediaProva = (_Generatore.TemperaturaMandataProgetto + _Generatore.TemperaturaRitornoProgetto) / 2

                    _Generatore.SalvaXML(GenDBxml.GUID_XML)

                    _Generatore.Locked = False

                    GenDBxml.GUIDCentraleTermica = guidCT
                    GenDBxml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    GenDBxml.NomeGeneratore = _Generatore.NomeGeneratore
                    GenDBxml.Priorita = 1
                    GenDBxml.boolAlternato = False
                    GenDBxml.writeOnDB(Nothing)

                Case 1 ' POMPE DI CALORE

                    ' Built with the absorption category; the category written to the database is
                    ' chosen later from PompaElettrica.
                    Dim _Generatore As New clPompaDiCalore(pFolderTemp, guidCT, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, serv_ct)

                    _Generatore.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text

                    With _Generatore
                        .NomeGeneratore &= "_" & nGeneratore.ToString
                    End With

                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)

                    _Generatore.CaricaDaXML(GenDBxml.GUID_XML, guidCT)

                    If ID_GenW_selezionato > 0 Then 'se è un generatore da archivio
                        Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(_Generatore, ID_GenW_selezionato, -1000)

                        ' If the archive import changed the service, it is put back to ACS-only,
                        ' since serv_ct is 1 in this method.
                        If serv_ct <> _Generatore.Servizio Then   'Gestione della NUOVA CT con servizio combinato generata da Generatore Combinato
                            If serv_ct = 1 Then _Generatore.Servizio = serv_ct
                        End If

                    End If

                    _Generatore.boolUtilizzaPerAPE = True

                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoManutenzione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoCostruzione = CInt(txtAnnoW.Value)

                    _Generatore.Locked = False
                    _Generatore.TemperaturaMediaProva = (_Generatore.TemperaturaMandataProgetto + _Generatore.TemperaturaRitornoProgetto) / 2

                    _Generatore.SalvaXML(GenDBxml.GUID_XML)

                    GenDBxml.GUIDCentraleTermica = guidCT

                    ' An electric heat pump is recorded as vapour-compression, any other as
                    ' direct-fired absorption.
                    If _Generatore.PompaElettrica = True Then
                        GenDBxml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        GenDBxml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    End If
                    GenDBxml.NomeGeneratore = _Generatore.NomeGeneratore
                    GenDBxml.Priorita = 1
                    GenDBxml.boolAlternato = False
                    GenDBxml.writeOnDB(Nothing)

                Case 2 ' TELERISCALDAMENTO

                Case 3 ' BIOMASSA

                    Dim _Generatore As New clGeneratore_Biomassa(pFolderTemp, guidCT, serv_ct)

                    _Generatore.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text

                    With _Generatore
                        .NomeGeneratore &= "_" & nGeneratore.ToString
                    End With

                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoManutenzione = CInt(txtAnnoW.Value)

                    _Generatore.CaricaDaXML(GenDBxml.GUID_XML, guidCT)

                    If ID_GenW_selezionato > 0 Then
                        Generatore.ImportaDaArchivio_Biomassa(_Generatore, ID_GenW_selezionato, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                    End If

                    _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoManutenzione = CInt(txtAnnoW.Value)
                    _Generatore.AnnoCostruzione = CInt(txtAnnoW.Value)

                    _Generatore.boolUtilizzaPerAPE = True

                    _Generatore.Locked = False

                    _Generatore.TemperaturaMediaProva = (_Generatore.TemperaturaMandataProgetto + _Generatore.TemperaturaRitornoProgetto) / 2

                    _Generatore.SalvaXML(GenDBxml.GUID_XML)

                    GenDBxml.GUIDCentraleTermica = guidCT
                    GenDBxml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    GenDBxml.NomeGeneratore = _Generatore.NomeGeneratore
                    GenDBxml.Priorita = 1
                    GenDBxml.boolAlternato = False
                    GenDBxml.writeOnDB(Nothing)

            End Select

        Else ' Boiler elettrico

            ' Electric boiler row: there is no archive import, power comes from txtW_PBoiler, and
            ' efficiency is fixed at 0.75.
            nGeneratore += 1
            Dim _Generatore As New clGeneratore_EnergiaElettrica(pFolderTemp, guidCT, serv_ct)

            With _Generatore
                .NomeGeneratore &= "_" & nGeneratore.ToString
            End With

            _Generatore.CodiceCatastoRegionaleImpiantiTermici = txtTargaACS.Text
            _Generatore.CaricaDaXML(GenDBxml.GUID_XML, guidCT)

            _Generatore.Locked = False
            _Generatore.AnnoInstallazione = CInt(txtAnnoW.Value)
            _Generatore.AnnoManutenzione = CInt(txtAnnoW.Value)
            _Generatore.AnnoCostruzione = CInt(txtAnnoW.Value)
            _Generatore.PUtileNominale = CDbl(txtW_PBoiler.Value)
            _Generatore.Combustibile = "Energia elettrica"
            _Generatore.cmbTipoGeneratore = 1
            _Generatore.EtaGn = 0.75
            _Generatore.boolUtilizzaPerAPE = True

            _Generatore.SalvaXML(GenDBxml.GUID_XML)

            GenDBxml.GUIDCentraleTermica = guidCT
            GenDBxml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
            GenDBxml.NomeGeneratore = _Generatore.NomeGeneratore
            GenDBxml.Priorita = 1
            GenDBxml.boolAlternato = False
            GenDBxml.writeOnDB(Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Entry point called by the host; it does nothing when the expert exclusion is checked.
    ''' Settings are saved first so the next New_Load restores them. DoEvents keeps the window
    ''' responsive between the slower steps.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If chkEscludiW.Checked = True Then Exit Sub
        SalvaImpostazioni()

        System.Windows.Forms.Application.DoEvents()

        DizionarioGUIDW.Clear()

        If ZoneRiscaldate Is Nothing Then ' edit poiché ZR preventivamente caricate sono NO ACS e non hanno le ramificazioni W
            ZoneRiscaldate = New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, pEdificio, "", False, False, False)
        End If

        Dim numGeneratore As Integer = 0


        ' The counter is passed by reference so generator suffixes keep growing across units.
        For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If Registra_SI_Ramificazioni_W(i) Then Registra_GENERAZIONE_W(i, numGeneratore)
            System.Windows.Forms.Application.DoEvents()
        Next

        ' Branches are saved only after all units are processed, so each zone is written once with
        ' every branch added in the loop.
        For Each zr In ZoneRiscaldate
            zr.Salva_Ramificazioni_2013()
        Next

        System.Windows.Forms.Application.DoEvents()

    End Sub
    Private Function Controlla() As Boolean
        On Error Resume Next

        Return True
    End Function
    ''' <summary>
    ''' Builds "id|name|system code" strings for archive generators used for ACS or heating plus
    ''' ACS, excluding those with fluid NESSUNO. AggiornaGeneratori splits them on "|" in that field
    ''' order; e.g. id 12, name X, code 1 gives "12|X|1".
    ''' </summary>
    Private Function CaricaGeneratori() As List(Of String)

        On Error Resume Next

        Dim ANNULVAR_GENERATORI_FREQUENTI As Boolean = False

        Dim res As New List(Of String)

        Dim nome_file = System.IO.Path.Combine(Strumenti.Programma.Folder_INI(), "ultimigeneratori_acs.txt")
        Dim riga As String

        If System.IO.File.Exists(nome_file) And ANNULVAR_GENERATORI_FREQUENTI Then

            Dim inp As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(nome_file)
            While Not inp.EndOfStream
                riga = inp.ReadLine
                If riga <> "" Then
                    res.Add(riga)
                End If
            End While
            inp.Close()
        End If

        For i = 0 To Generatori.Count - 1

            If Not (Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.ACS OrElse Generatori(i).Utilizzo = Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS) Then Continue For
            If Generatori(i).Fluido = Archivi.Elementi.Generatore.E_FLUIDO.NESSUNO Then Continue For 'Solare fotovoltaico

            res.Add(Generatori(i).Id.ToString & "|" & Generatori(i).Nome & "|" & CInt(Generatori(i).SistemaGenerazione).ToString)
        Next


        Return res

    End Function

    ''' <summary>
    ''' Copies the splitting choice into the plant room; the split type is always gross volume and
    ''' the value comes from txtVolume.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As cl_CentraleTermica)
        On Error Resume Next

        CT.RipartisciImpianto = chkRipartisci.Checked
        CT.TipoRipartizioneImpianto = Archivi.clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_volume_lordo
        CT.ValoreRipartizioneImpianto = CDbl(txtVolume.Value)
    End Sub
    ''' <summary>
    ''' Restores the wizard fields from wizard_w.txt in the global temp folder, in the order
    ''' SalvaImpostazioni writes them: generation index, generator text, boiler power, year. A
    ''' missing file leaves the New_Load defaults; a bad field fails and is skipped.
    ''' </summary>
    Private Sub CaricaImpostazioni()
        On Error Resume Next
        Dim FILE As String = IO.Path.Combine(ClGlobal.folderTemp, "wizard_w.txt")
        If Not IO.File.Exists(FILE) Then Exit Sub

        ' The trailing "|" written on save yields a fifth, empty element that is never read.
        Dim righe() As String = IO.File.ReadAllText(FILE).Split("|"c)

        'Editing 14/06/2021
        Me.cmbTipoGenerazione.SelectedIndex = CInt(righe(0))
        Me.cmbACS.Text = righe(1)
        Me.txtW_PBoiler.Value = righe(2)
        Me.txtAnnoW.Value = righe(3)

    End Sub
    ''' <summary>
    ''' Overwrites wizard_w.txt with the four fields joined by "|", each followed by a separator,
    ''' and returns True.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean
        On Error Resume Next
        Dim sb As New Text.StringBuilder
        Dim FILE As String = IO.Path.Combine(ClGlobal.folderTemp, "wizard_w.txt")

        sb.Append(Me.cmbTipoGenerazione.SelectedIndex)
        sb.Append("|")
        sb.Append(Me.cmbACS.Text)
        sb.Append("|")
        sb.Append(Me.txtW_PBoiler.Text)
        sb.Append("|")
        sb.Append(Me.txtAnnoW.Text)
        sb.Append("|")

        IO.File.WriteAllText(FILE, sb.ToString)
        Return True
    End Function

    ''' <summary>
    ''' Forces separate generation and locks the combo while limita is True; passing False only
    ''' unlocks it.
    ''' </summary>
    Sub limitaSeparato(limita As Boolean)
        If limita Then cmbTipoGenerazione.SelectedIndex = 0
        cmbTipoGenerazione.Enabled = Not limita
    End Sub

    ''' <summary>
    ''' The numeric boxes are configured here, before New_Load assigns their starting values.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtAnnoW, 2100, 0, 1870)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtVolume, 1000000, Strumenti.Formattazione.DecimaliVolume, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtW_PBoiler, 1000000, Strumenti.Formattazione.DecimaliW, 0)
        tipImpianto.SetMsgTip(Programma.File_Tooltip, "000153_WIZARD_ClimatizzazioneImpiantoACSEsistente", Programma.Folder_ImmaginiHelp)

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Reloads generators from the database when forced or when none are loaded yet, then rebuilds
    ''' the combo and both parallel lists together. Row 0 is always the electric boiler, and row i+1
    ''' matches string i from CaricaGeneratori. Selecting row 0 at the end fires
    ''' cmbACS_SelectedIndexChanged, which resets the selected ID to 0.
    ''' </summary>
    Public Sub AggiornaGeneratori(forza As Boolean)
        On Error Resume Next
        If forza OrElse Generatori Is Nothing Then
            Generatori = New clCollezioneGeneratori
            Generatori.retrieveFromDBFastWizard(Programma.Nome_db, False, Programma.Get_WizardSoloGeneratoriPreferiti) '07/04/2023 Task 2798
        End If

        Dim lista_ultimi_generatori_impiegati As List(Of String) = CaricaGeneratori()     'elenco rapido degli ultimi generatori inseriti

        cmbACS.BeginUpdate()
        cmbACS.Items.Clear()
        lista_ID_genW.Clear()
        lista_tipo_GENW_idronico.Clear()

        cmbACS.Items.Add("Boiler elettrico")
        lista_ID_genW.Add(0)
        ' The boiler's ID 0 is what makes every "ID_GenW_selezionato > 0" test false for it.
        lista_tipo_GENW_idronico.Add(0) 'dummy !

        Dim lista_ultimi_generatori_impiegati_nomi As New List(Of String)
        For i = 0 To lista_ultimi_generatori_impiegati.Count - 1
            lista_ultimi_generatori_impiegati_nomi.Add(lista_ultimi_generatori_impiegati(i).Split("|")(1))
            lista_ID_genW.Add(CInt(lista_ultimi_generatori_impiegati(i).Split("|")(0)))
            lista_tipo_GENW_idronico.Add(CInt(lista_ultimi_generatori_impiegati(i).Split("|")(2)))
        Next

        cmbACS.Items.AddRange(lista_ultimi_generatori_impiegati_nomi.ToArray)

        If cmbACS.Items.Count > 0 Then cmbACS.SelectedIndex = 0

        cmbACS.EndUpdate()

        ' The count shown includes the electric boiler row.
        ToolTip1.SetToolTip(cmbACS, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl0, cmbACS.Items.Count.ToString("N0")))


    End Sub

    ''' <summary>
    ''' Must run before Registra. It sets the defaults first, then CaricaImpostazioni overrides them
    ''' with the saved values, and TargaACS runs last so the register field matches the final
    ''' selection.
    ''' </summary>
    Public Sub New_Load(_ProgettoCorrente As clProgetto, _Edificio As Archivi.Edificio.Edificio, _FolderTemp As String)
        On Error Resume Next
        pProgettoCorrente = _ProgettoCorrente
        pEdificio = _Edificio
        pFolderTemp = _FolderTemp

        AggiornaGeneratori(False)

        PanelACS.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
        chkEscludiW.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013

        cmbTipoGenerazione.Items.Add("Separata")

        Dim bool_c As Boolean = False

        ' "Combinata" is offered only when heating and ACS are both centralized or both
        ' individual, and never with the ACS panel disabled; e.g. centralized heating with
        ' individual ACS leaves only "Separata".
        If pEdificio.CENTRALIZZATO_Riscaldamento And pEdificio.CENTRALIZZATO_ACS Then bool_c = True
        If Not pEdificio.CENTRALIZZATO_Riscaldamento And Not pEdificio.CENTRALIZZATO_ACS Then bool_c = True
        If Not PanelACS.Enabled Then bool_c = False
        If bool_c Then cmbTipoGenerazione.Items.Add("Combinata")

        cmbTipoGenerazione.SelectedIndex = 0

        txtW_PBoiler.Value = 1.2

        txtAnnoW.Value = Now.Year
        lblAnnoW.Visible = pProgettoCorrente.IsLombardia
        txtAnnoW.Visible = pProgettoCorrente.IsLombardia

        ' Splitting can be enabled only for centralized ACS.
        chkRipartisci.Enabled = pEdificio.CENTRALIZZATO_ACS
        chkRipartisci.Checked = False

        txtVolume.Value = 10000
        ' The solar thermal option is available only if the building has at least one active solar
        ' thermal system for "STATODIFATTO".
        chkSolareTermico.Enabled = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0

        CaricaImpostazioni()
        TargaACS()

    End Sub

    ''' <summary>
    ''' The regional register field is hidden only for individual ACS with separate generation and
    ''' shown in every other case; it reads the global building rather than pEdificio.
    ''' </summary>
    Private Sub TargaACS()
        On Error Resume Next
        If Not ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso cmbTipoGenerazione.SelectedIndex = 0 Then
            lblTargaACS.Visible = False
            txtTargaACS.Visible = False
        Else
            lblTargaACS.Visible = True
            txtTargaACS.Visible = True
        End If
    End Sub


End Class
