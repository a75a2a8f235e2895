' Members of the main window that the pieces call and no piece holds, written from their callers and
' from the neighbouring code that uses the same buttons: the snap menu of the drawing (its keys and handlers are in
' frmTermolog.49), the plant-schema bar (its buttons and handlers are in frmTermolog.TabImpianti and frmTermolog.vb), the
' CENED+2.0 button of the calculation tab, the sub-menus of the asseverazione and superbonus print buttons.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi

Partial Public Class frmTermolog

    ''' <summary>
    ''' The snap menu of the drawing, under the envelope tab's Snap button: one entry per snap and grid setting, under
    ''' the keys Snap_Prepara reads (it refreshes their check marks each time the menu opens). Built once.
    ''' </summary>
    Private Sub Interfaccia_CreaIG()
        If DizioPulsanti Is Nothing Then DizioPulsanti = New Dictionary(Of String, ButtonItem)
        If DizioPulsanti.ContainsKey("btnInvolucro_snap") Then Exit Sub

        Dim btnSnaps As ButtonItem = btnInvolucro_Snap
        btnSnaps.AutoExpandOnClick = True
        AddHandler btnSnaps.PopupShowing, AddressOf Snap_Prepara
        DizioPulsanti.Add("btnInvolucro_snap", btnSnaps)

        Interfaccia_CreaIG_Voce(btnSnaps, "Passo della griglia", "btnInvolucro_grid_step", My.Resources.snapSI_16, False, AddressOf Snap_PassoGriglia, Nothing)
        Interfaccia_CreaIG_Voce(btnSnaps, "Mostra/nascondi la griglia", "btnInvolucro_grid", My.Resources.snapSI_16, False, AddressOf Snap_AccendiGriglia, Nothing)
        Interfaccia_CreaIG_Voce(btnSnaps, "Mostra/nascondi righelli", "btnInvolucro_righelli", Archivi.My.Resources.righelli_16, False, AddressOf Snap_Righelli, Nothing)

        Interfaccia_CreaIG_Voce(btnSnaps, "Snap alla griglia", "btnInvolucro_snap_grid", My.Resources.snapSI_16, True, AddressOf Snap_Griglia, eShortcut.F7)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap agli oggetti", "btnInvolucro_snap_oggetti", My.Resources.snapSI_16, False, AddressOf Snap_Oggetto, eShortcut.F3)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap magnetico", "btnInvolucro_snap_magnetico", My.Resources.snapSI_16, False, AddressOf Snap_Magnete2, eShortcut.F4)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap alle linee degli oggetti", "btnInvolucro_snap_vicino", My.Resources.snapSI_16, False, AddressOf Snap_Vicino, eShortcut.ShiftF3)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap al disegno di sfondo", "btnInvolucro_snap_dxf", My.Resources.snapSI_16, False, AddressOf Snap_DXF, eShortcut.F11)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap ortogonale", "btnInvolucro_snap_ortho", My.Resources.snapSI_16, False, AddressOf Snap_Ortho, eShortcut.F8)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap guide", "btnInvolucro_snap_guide", My.Resources.snapSI_16, False, AddressOf Snap_Guide, eShortcut.F12)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap orizzontale", "btnInvolucro_snap_x", My.Resources.snapSI_16, False, AddressOf Snap_x, eShortcut.F9)
        Interfaccia_CreaIG_Voce(btnSnaps, "Snap verticale", "btnInvolucro_snap_y", My.Resources.snapSI_16, False, AddressOf Snap_y, eShortcut.F10)

        Interfaccia_CreaIG_Voce(btnSnaps, "Opzioni", "btnInvolucro_snap_opzioni", My.Resources.modifica_16, True, AddressOf Snap_Opzioni, Nothing)
    End Sub

    Private Sub Interfaccia_CreaIG_Voce(padre As ButtonItem, testo As String, nome As String, img As Image, begingroup As Boolean, gestore As EventHandler, tasto As eShortcut?)
        Dim b As ButtonItem = creaPulsante(testo, nome, img, False, begingroup, "", padre, -1)
        AddHandler b.Click, gestore
        If tasto.HasValue Then b.Shortcuts.Add(tasto.Value)
        DizioPulsanti.Add(nome, b)
    End Sub

    ''' <summary>
    ''' The bar of the plant-schema tab: print, refresh, new plant, and the four views (heating, hot water, cooling,
    ''' photovoltaic), one checked at a time. The buttons are made on the first visit; heating is the view shown first.
    ''' </summary>
    Private Sub Interfaccia_Schema()
        If btnImpiantoSchema_Stampa IsNot Nothing Then Exit Sub

        btnImpiantoSchema_Stampa = creaPulsante("Stampa", "btnImpiantoSchema_Stampa", My.Resources.stampa_16, False, False, "Stampa lo schema dell'impianto", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_Stampa.Click, AddressOf btnImpiantoSchema_Stampa_Click
        btnImpiantoSchema_Aggiorna = creaPulsante("Aggiorna", "btnImpiantoSchema_Aggiorna", My.Resources.aggiorna_24, False, False, "Aggiorna lo schema dell'impianto", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_Aggiorna.Click, AddressOf btnImpiantoSchema_Aggiorna_Click
        btnImpiantoSchema_AggiungiImpianto = creaPulsante("Nuova centrale", "btnImpiantoSchema_AggiungiImpianto", My.Resources.nuova_centrale_termica_24, False, False, "Aggiunge una centrale allo schema", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_AggiungiImpianto.Click, AddressOf btnImpiantoSchema_AggiungiImpianto_Click

        btnImpiantoSchema_H = creaPulsante("Riscaldamento", "btnImpiantoSchema_H", My.Resources.riscaldamento_16, False, True, "Schema dell'impianto di riscaldamento", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_H.Click, AddressOf btnImpiantoSchema_HW_Click
        btnImpiantoSchema_W = creaPulsante("Acqua calda sanitaria", "btnImpiantoSchema_W", My.Resources.acs_16, False, False, "Schema dell'impianto di acqua calda sanitaria", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_W.Click, AddressOf btnImpiantoSchema_W_Click
        btnImpiantoSchema_C = creaPulsante("Raffrescamento", "btnImpiantoSchema_C", My.Resources.raffrescamento16, False, False, "Schema dell'impianto di raffrescamento", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_C.Click, AddressOf btnImpiantoSchema_C_Click
        btnImpiantoSchema_Phv = creaPulsante("Fotovoltaico", "btnImpiantoSchema_Phv", My.Resources.pannello_solare_fotovoltaico_16, False, False, "Schema dell'impianto fotovoltaico", RibbonBarSchemaImpianto, -1)
        AddHandler btnImpiantoSchema_Phv.Click, AddressOf btnImpiantoSchema_phv_Click

        btnImpiantoSchema_H.Checked = True
    End Sub

    ''' <summary>
    ''' The calculation tab for projects under Lombardy's rules, calculated with the regional CENED+2.0 engine: its
    ''' calculation button shows only for them; the engine button as the checks tab shows it (btnVerifiche_Motore).
    ''' </summary>
    Private Sub Cened2_sistemaInterfaccia()
        btnCalcolo_CalcoloCENED2.Visible = progettoCorrente.IsLombardia
        btnCalcolo_Motore.Visible = progettoCorrente.SuperBonusProgettista AndAlso progettoCorrente.IsLombardia
    End Sub

    ''' <summary>
    ''' The asseverazione sub-menu: one entry per kind of statement, all to butStampe_Asseverazione_Click, which tells
    ''' them apart by the suffix of the entry's Name and puts the entry's text in the document's file name. The flags
    ''' choose the groups: the Ecobonus works (DM 19/02/2007), the Bonus facciate, the congruità of costs.
    ''' </summary>
    Private Sub initSottoelementi_butStampe_Asseverazione(ByRef btnAsseverazione As ButtonItem, ecobonus As Boolean, facciate As Boolean, congruita As Boolean)
        If ecobonus Then
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Coibentazione strutture", "_coibentazione")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Sostituzione serramenti", "_serramenti")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Schermature mobili", "_schermature")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Collettori solari", "_collSolari")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Caldaie a condensazione", "_condensazione")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Caldaie a biomassa", "_biomassa")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Pompe di calore", "_PDC")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Sistemi ibridi", "_ibridi")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Microcogeneratori", "_microcogen")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Building automation (BACS)", "_bacs")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Fotovoltaico", "_fotovoltaico")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Parti comuni 70%", "_partiComuni70")
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Parti comuni 75%", "_partiComuni75")
        End If
        If facciate Then
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Bonus facciate", "_facciate").BeginGroup = True
        End If
        If congruita Then
            initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione, "Congruità dei costi", "_congruita").BeginGroup = True
        End If
    End Sub

    Private Function initSottoelementi_butStampe_Asseverazione_Voce(btnAsseverazione As ButtonItem, testo As String, suffisso As String) As ButtonItem
        Dim btn As ButtonItem = creaPulsante(testo, btnAsseverazione.Name + suffisso, My.Resources.Resources.stampa_L10, False, False, "Asseverazione: " & testo, btnAsseverazione, -1)
        AddHandler btn.Click, AddressOf butStampe_Asseverazione_Click
        Return btn
    End Function

    ''' <summary>
    ''' The entries of the superbonus print menu that have their counterpart elsewhere in the print tab: the other
    ''' documents (initSottoelementi_butStampe_Superbonus_Altro), the ENEA portal and the asseverazioni sub-menus,
    ''' the technical report, the scenario report and the final APE.
    ''' </summary>
    Private Sub initSottoelementi_butStampe_Superbonus()
        initSottoelementi_butStampe_Superbonus_Altro(btnStampe_Modello_Superbonus, btnStampe_ModelloRelx_Superbonus, btnStampe_DettaglioIsolamento_Superbonus,
                                                     btnStampe_DettagliCalcolo_Superbonus, btnStampe_Strutture_Superbonus, btnStampe_FEM_Superbonus,
                                                     btnStampe_SchemiIdraulici_Superbonus, btnStampe_Invernale_Superbonus, btnStampe_Estivo_Superbonus)

        InitButton(butStampe_PraticheENEA_Superbonus, butStampe_PraticheENEA.Text, butStampe_PraticheENEA.Image, "Stampa i dati da inserire nel portale ENEA e accedi al portale Superbonus", eImagePosition.Top)
        initSottoelementi_butStampe_PraticheENEA(butStampe_PraticheENEA_Superbonus, True, False)

        InitButton(butStampe_Asseverazione_Superbonus, butStampe_Asseverazione.Text, butStampe_Asseverazione.Image, "Stampa le asseverazioni per gli interventi", eImagePosition.Top)
        initSottoelementi_butStampe_Asseverazione(butStampe_Asseverazione_Superbonus, True, False, True)

        InitButton(butStampe_RelazioneCompila_Superbonus, butStampe_RelazioneCompila.Text, butStampe_RelazioneCompila.Image, "Stampa la relazione tecnica ex Legge 10", eImagePosition.Top)
        AddHandler butStampe_RelazioneCompila_Superbonus.Click, AddressOf butStampe_RelazioneCompila_Click

        InitButton(butStampe_RelazioneScenario_Superbonus, butStampe_RelazioneScenario.Text, butStampe_RelazioneScenario.Image, "Stampa la relazione dello scenario di intervento", eImagePosition.Top)
        AddHandler butStampe_RelazioneScenario_Superbonus.Click, AddressOf butStampe_RelazioneScenario_Click

        InitButton(btnStampa_CreaAPE_Superbonus, "APE finale", btnStampa_CreaAPE.Image, "Crea il file per l'APE finale", eImagePosition.Top)
        AddHandler btnStampa_CreaAPE_Superbonus.Click, AddressOf btnStampa_Superbonus_CreaAPE_Click
    End Sub

    ''' <summary>
    ''' On opening a report (step 12 of the older-file upgrade): the gas fills of glazing (UNI EN 673; materials of type
    ''' Gas, which the glazing layers reference) that the archive has and the report's database lacks (by GUID) are
    ''' copied into it.
    ''' </summary>
    Private Sub IO_ApriRelazione_VerificaPresenzaMaterialiGasUNI673()
        On Error Resume Next
        Dim nomi As List(Of String) = Nothing
        Dim ids As List(Of Integer) = Nothing
        Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaTipo(Strumenti.Programma.Nome_db, Archivi.Elementi.Materiale.E_TIPO.Gas, nomi, ids)
        If ids Is Nothing Then Exit Sub
        For Each id As Integer In ids
            Archivi.Elementi.clCollezioneMateriali.AggiornaRelazioneConMateriali(True, FolderTemp, False, id)
        Next
    End Sub

    ''' <summary>
    ''' The application menu's TERMOTAB entry. No code in the program talks to TERMOTAB (TermoPAD), and the three flags
    ''' of the call say nothing of it, so the user is told it is not available.
    ''' </summary>
    Private Sub TERMOPAD_Avvia(ByVal p1 As Boolean, ByVal p2 As Boolean, ByVal p3 As Boolean)
        MsgBox("TERMOTAB non è disponibile in questa versione.", MsgBoxStyle.Information, "TERMOTAB")
    End Sub

    ''' <summary>
    ''' Called once at start-up, after the file named on the command line is opened (or not). Neither the call nor any
    ''' other code of the program says what "fictitious" contact it should make, for whom or where, so it makes none:
    ''' start-up goes on as when there is nothing to add.
    ''' </summary>
    Private Sub creaAnagraficaFittizia()
    End Sub

End Class
