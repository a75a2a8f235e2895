' Implements a wizard page that collects the general data of a tax-bonus project: name,
' municipality, address, classification, tax flags, the geometry of heated zone 1 and the
' dispersing surfaces of the first building unit. New_Load copies the shared state in
' ClGlobal.prog and ClGlobal.edificio into the controls, and Registra validates through Controlla
' and writes the controls back, with Registra_InfoImmobile spreading the zone geometry over the
' heated zones read from the database. Crea runs Registra and then copies municipality, climatic
' and address data into the report files and the wizard fields. Init and New_Load raise the esci
' flag while they fill controls, so the recalculation handlers and the panel resizing stay idle
' until loading ends.
Imports RensaTra
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra.HelperUserControl
Imports RensaTra.ToolGUI

Namespace BonusFiscali
Friend Class ctrWizard_Generali
    Implements RensaTra.Wizard.IWizardable

    ''' <summary>
    ''' True only while Init or New_Load are filling controls; the TextChanged handlers and
    ''' AdattaPanelDescrizione exit at once while it is set, so values loaded from the project are
    ''' not recomputed or overwritten halfway through loading.
    ''' </summary>
    Dim esci As Boolean = False

    Public ReadOnly Property Descrizione As String Implements RensaTra.Wizard.IWizardable.Descrizione
        Get
            Return "Inserisci i dati generali dell'edificio. Indica la geometria dell'immobile e la superficie disperdente totale."
        End Get
    End Property

    Public ReadOnly Property Titolo As String Implements RensaTra.Wizard.IWizardable.Titolo
        Get
            Return My.Resources.Resources.DATI_GENERALI
        End Get
    End Property

    ''' <summary>
    ''' Auto-implemented; nothing in this class reads or sets it.
    ''' </summary>
    Public Property Skip As Boolean Implements RensaTra.Wizard.IWizardable.Skip

    ''' <summary>
    ''' Because of On Error Resume Next, a failing step is skipped and loading carries on, so one
    ''' missing value leaves its control unchanged rather than aborting the page.
    ''' </summary>
    Public Sub New_Load() Implements RensaTra.Wizard.IWizardable.New_Load
        On Error Resume Next
        esci = True
        Me.ExpandablePanelIndirizzo.Expanded = True
        ' Sizing each expanded panel to the bottom of its inner table makes the whole table
        ' visible without extra blank space.
        Me.ExpandablePanelIndirizzo.Height = Me.tblIndirizzo.Bottom
        Me.ExpandablePanelImmobile.Expanded = True
        Me.ExpandablePanelImmobile.Height = Me.tblImmobile.Bottom
        Me.ExpandablePanelDescrizione.Expanded = False

        'dati generali
        If (Archivi.ClGlobal.prog.NomeProgetto = "") Then Archivi.ClGlobal.prog.NomeProgetto = "Nuovo intervento"
        ' An empty project name was replaced by a default just above, so the name box never opens
        ' blank and Controlla's empty-name check only trips if the user clears it.
        Me.txtNome.Text = Archivi.ClGlobal.prog.NomeProgetto

        'comune
        'prende il comune dal progetto se c'è altrimeti dal wizard
        If Not IsNothing(Archivi.ClGlobal.prog.Wizard.Comune) AndAlso Archivi.ClGlobal.prog.Wizard.Comune <> "" Then
            ' The wizard's municipality wins only when it is neither Nothing nor empty; it is also
            ' copied into prog.Comune so both agree, and istanzaComune is loaded from the database
            ' in either branch so the province below matches the name shown.
            Archivi.ClGlobal.prog.istanzaComune.RetrieveFromDbSqlCE(Archivi.ClGlobal.prog.Wizard.Comune, Programma.Nome_db)
            Me.txtComune.Text = Archivi.ClGlobal.prog.Wizard.Comune
            Archivi.ClGlobal.prog.Comune = Archivi.ClGlobal.prog.Wizard.Comune
        Else
            Archivi.ClGlobal.prog.istanzaComune.RetrieveFromDbSqlCE(Archivi.ClGlobal.prog.Comune, Programma.Nome_db)
            Me.txtComune.Text = Archivi.ClGlobal.prog.Comune
        End If
        ' Province comes from whichever municipality record was just loaded.
        Me.txtProv.Text = Archivi.ClGlobal.prog.istanzaComune.Provincia

        'indirizzo
        If Not IsNothing(Archivi.ClGlobal.prog.Wizard.Indirizzo) Then
            ' Unlike the municipality, these fields prefer the wizard value whenever it is not
            ' Nothing, so an empty wizard string still wins over the project's address.
            Me.txtIndirizzo.Text = Archivi.ClGlobal.prog.Wizard.Indirizzo
        Else
            Me.txtIndirizzo.Text = Archivi.ClGlobal.prog.Indirizzo
        End If
        If Not IsNothing(Archivi.ClGlobal.prog.Wizard.Civico) Then
            Me.txtNCivico.Text = Archivi.ClGlobal.prog.Wizard.Civico
        Else
            Me.txtNCivico.Text = Archivi.ClGlobal.prog.NCivico
        End If
        If Not IsNothing(Archivi.ClGlobal.prog.Wizard.Interno) Then
            ' With no wizard value the interno box starts empty; there is no project field to fall
            ' back to.
            Me.txtInterno.Text = Archivi.ClGlobal.prog.Wizard.Interno
        Else
            Me.txtInterno.Text = ""
        End If
        'classificazione
        Me.cmbClassificazione.Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(Archivi.ClGlobal.prog.Classificazione)
        'unità immobiliare 
        Me.txtImmobile.Text = Archivi.ClGlobal.edificio.Edifici.Item(0).Nome
        ' Restores the number of units saved by Registra.
        txtNrUI.Value = Archivi.ClGlobal.prog.NrUIBonusFiscali

        ChkEdificioInCentroStorico.Checked = Archivi.ClGlobal.prog.EdificioInCentroStorico
        ChkEdificioInZonaCompletamento.Checked = Archivi.ClGlobal.prog.EdificioInZonaCompletamento
        ChkIRPEF.Checked = Archivi.ClGlobal.prog.SoggettoIRPEF
        ChkEdificioStrumentale.Checked = Archivi.ClGlobal.prog.EdificioStrumentale
        ChkInterventoTuttiSerramenti.Checked = Archivi.ClGlobal.prog.InterventoSuTuttiSerramenti


        'nella pagina verrà inserita solo la superficie a diposizione per compilare la zona 1 dell'elenco delle zone riscaldate
        Dim zona1 As clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1)
        ' Only zone 1 is shown; on saving, Registra_InfoImmobile divides these totals evenly
        ' across all heated zones of the building.
        txtSupLorda_Zona.Value = zona1.SLorda
        txtVLordo_Zona.Value = zona1.VLordo
        txtSupUtile_Zona.Value = zona1.SUtile
        txtVNetto_Zona.Value = zona1.VNetto
        zona1 = Nothing

        'dalla media h si ricava il volume
        txtHMediaLorda_Zona.Value = 0
        txtHMediaNetta_Zona.Value = 0
        ' Heights are derived as volume divided by area, e.g. gross volume 300 over gross area 100
        ' gives 3; a zero area leaves the height at 0 instead of dividing by zero. Since esci is
        ' True, setting heights here does not recompute the volumes.
        If txtSupLorda_Zona.Value <> 0 Then
            txtHMediaLorda_Zona.Value = txtVLordo_Zona.Value / txtSupLorda_Zona.Value
        End If
        If txtSupUtile_Zona.Value <> 0 Then
            txtHMediaNetta_Zona.Value = txtVNetto_Zona.Value / txtSupUtile_Zona.Value
        End If
        'superficie disperdente
        Dim ui As Archivi.Edificio.UnitàImmobiliare = Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(0)
        ' Each dispersing surface is read from the first building unit's Superfici collection,
        ' keyed by surface type.
        txtS_Parete_Esterno.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.PARETE_ESTERNO)
        txtS_Parete_ZNR.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Parete_ZNR)
        txtS_Pavimento_Esterno.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_Esterno)
        txtS_Pavimento_ZNR.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_ZNR)
        txtS_Coperture_Esterno.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_Esterno)
        txtS_Coperture_ZNR.Value = ui.Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_ZNR)
        ' The label starts from the stored Superficie_2013 total; once esci is cleared, any edit
        ' rebuilds it from the six fields in txtS_TextChanged.
        lblSuperficieTOT.Text = String.Format("Superficie disperdente complessiva: <b>{0}</b> m²", ui.Superficie_2013.ToString(Formattazione.FormatArea))
        ui = Nothing

        txtNome.Focus()
        esci = False
    End Sub
    ''' <summary>
    ''' One-time setup of colours, expandable panels, combo lists, numeric limits, tooltips and
    ''' placeholders; esci is held True so none of this triggers recalculation.
    ''' </summary>
    Private Sub Init() _
    Implements RensaTra.Wizard.IWizardable.Init
        On Error Resume Next
        esci = True
        Me.BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
        Me.PanelSinistra.BackColor = Color.White
        Me.PanelSinistra.Padding = New Padding(10, 0, 10, 0)
        Me.PanelSinistra.MinimumSize = New Size(900, 0)
        Call RibbonControl.initExpandable(Me.ExpandablePanelIndirizzo, True, False, True)
        Call RibbonControl.initExpandable(Me.ExpandablePanelImmobile, True, False, True)
        Call RibbonControl.initExpandable(Me.ExpandablePanelDescrizione, False, False, True)
        ' RiempiComboComuni fills the autocomplete list only if it is still empty, so calling Init
        ' again does not reload it.
        Call RiempiComboComuni()
        Call init_cmbClassificazione()


        'INPUT NUMERICO VANI
        HelperTextBox.InitNumericTextbox(txtNrUI, 9999, 0, 1)

        'INPUTS DATI GEOMETRICI ZONE CON SUPERFICIE GEOMETRICA
        HelperTextBox.InitNumericTextbox(txtSupLorda_Zona, 1000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtSupUtile_Zona, 1000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtHMediaLorda_Zona, 1000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtHMediaNetta_Zona, 1000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtVLordo_Zona, 1000000000, Formattazione.DecimaliVolume, 0)
        HelperTextBox.InitNumericTextbox(txtVNetto_Zona, 1000000000, Formattazione.DecimaliVolume, 0)

        'INPUTS DATI GEOMETRICI ZONE CON SUPERFICIE DISPERDENTE
        HelperTextBox.InitNumericTextbox(txtS_Parete_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Parete_ZNR, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Pavimento_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Pavimento_ZNR, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Coperture_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Coperture_ZNR, 1000000000, Formattazione.DecimaliArea, 0)

        ' Each info icon gets its tooltip from the shared tooltip file by key, with images from
        ' the help folder.
        Me.PictureBoxCentroStorico.SetMsgTip(Programma.File_Tooltip, "000164_BONUS_centroStorico", Programma.Folder_ImmaginiHelp)
        Me.PictureBoxZonaCompletamento.SetMsgTip(Programma.File_Tooltip, "000163_BONUS_zonaCompletamento", Programma.Folder_ImmaginiHelp)
        Me.PictureBoxStrumentale.SetMsgTip(Programma.File_Tooltip, "000166_BONUS_immStrumentale", Programma.Folder_ImmaginiHelp)
        Me.PictureBoxInterventoTuttiSerramenti.SetMsgTip(Programma.File_Tooltip, "000165_BONUS_interventoSerramenti", Programma.Folder_ImmaginiHelp)

        ' Default cover image; Immagine_Elimina restores this same resource.
        Me.pctCopertina.Image = Archivi.My.Resources.Resources.copertina


        'placeholders
        Me.txtNome.WatermarkText = My.Resources.Resources.Nome_del_progetto
        Me.txtComune.WatermarkText = My.Resources.Resources.Digita_il_nome_del_comune
        Me.txtIndirizzo.WatermarkText = My.Resources.Resources.Digita_l_indirizzo_dell_edific
        Me.txtNCivico.WatermarkText = My.Resources.Resources.n_civico
        Me.txtInterno.WatermarkText = My.Resources.Resources.interno1
        Me.txtImmobile.WatermarkText = My.Resources.Resources.Nome_dell_edificio
        Me.txtDescrizione.WatermarkText = My.Resources.Resources.Digita_la_descrizione_dell_edi
        esci = False

    End Sub
    ''' <summary>
    ''' Steps run in a fixed order: Controlla first, then the municipality name is stored before
    ''' istanzaComune is reloaded from it, then zone and surface data are written, and only last the
    ''' decree is computed from the saved municipality and the current time.
    ''' </summary>
    Function Registra() As Boolean Implements RensaTra.Wizard.IWizardable.Registra
        ' If any step fails, the remaining steps are not run, the error is shown, and the
        ' function returns False.
        On Error GoTo Errore
        If Controlla() = False Then
            Return False
        End If
        ' Text fields pass through controlloStringaDaRegistrare before being stored, and Controlla
        ' uses the same call for the municipality lookup, so the validated and saved names match.
        Archivi.ClGlobal.prog.NomeProgetto = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtNome.Text, False)
        Archivi.ClGlobal.prog.Comune = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.Text, False)
        Archivi.ClGlobal.prog.istanzaComune.RetrieveFromDbSqlCE(Archivi.ClGlobal.prog.Comune, Programma.Nome_db)
        Archivi.ClGlobal.prog.Indirizzo = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtIndirizzo.Text, False)
        Archivi.ClGlobal.prog.NCivico = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtNCivico.Text, False)


        ' Interno is stored as typed, without the string check applied to the other fields.
        Archivi.ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Interno = Me.txtInterno.Text
        Archivi.ClGlobal.prog.Descrizione = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtDescrizione.Text, False)
        ' Inverse of the enum-to-text mapping used in New_Load and init_cmbClassificazione, so the
        ' combo text must be one of those strings.
        Archivi.ClGlobal.prog.Classificazione = clDati.CLASSIFICAZIONE_Da_String_a_Enum(Me.cmbClassificazione.Text)

        ' Links the bonus project to the current building by its GUID.
        Archivi.ClGlobal.prog.UIBonusFiscali = Archivi.ClGlobal.edificio.GUID

        Archivi.ClGlobal.edificio.Edifici.Item(0).Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtImmobile.Text, False)
        Archivi.ClGlobal.prog.NrUIBonusFiscali = CType(Me.txtNrUI.Value, Integer)

        Archivi.ClGlobal.prog.EdificioInCentroStorico = Me.ChkEdificioInCentroStorico.Checked
        Archivi.ClGlobal.prog.EdificioInZonaCompletamento = Me.ChkEdificioInZonaCompletamento.Checked
        Archivi.ClGlobal.prog.SoggettoIRPEF = Me.ChkIRPEF.Checked
        Archivi.ClGlobal.prog.EdificioStrumentale = Me.ChkEdificioStrumentale.Checked
        Archivi.ClGlobal.prog.InterventoSuTuttiSerramenti = Me.ChkInterventoTuttiSerramenti.Checked

        ' Registra_InfoImmobile turns off its own handler, so any error or thrown exception there
        ' lands in this function's Errore block and Registra returns False.
        Call Registra_InfoImmobile()

        Archivi.ClGlobal.prog.Decreto = clProgetto.DecretoRispettoComune(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Archivi.ClGlobal.prog.Comune, False), Now)
        ' The last-calculation decree is kept equal to the freshly computed one.
        Archivi.ClGlobal.prog.DecretoUltimoCalcolo = Archivi.ClGlobal.prog.Decreto
        Return True
' Reached only through an error, since the success path returns just above.
Errore:
        MsgBox(Err.Description, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
        Return False

    End Function
    ''' <summary>
    ''' Opens the bonus manual PDF from the manuals folder.
    ''' </summary>
    Public Sub Help() Implements RensaTra.Wizard.IWizardable.Help
        Call Supporto.Supporto_LanciaManuale(IO.Path.Combine(Programma.Folder_Manuale, "Manuale_BONUS_FISCALI.pdf"))
    End Sub

#Region "Funzioni e Procedure"

    ''' <summary>
    ''' Funzione che riempie la combobox dei comuni.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RiempiComboComuni()
        On Error Resume Next
        'se è già stata riempita la combo interna allora riesco 
        If Me.txtComune.AutoCompleteCustomSource.Count = 0 Then
            Call Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(Me.txtComune)
            Me.txtComune.AutoCompleteMode = AutoCompleteMode.Suggest
            Me.txtComune.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

    End Sub

#End Region

#Region "Procedure Evento"
    ''' <summary>
    ''' Looks up CAP and province for the typed municipality; only if a province is found is the
    ''' first letter capitalised and the province shown, e.g. "milano" becomes "Milano". An unknown
    ''' name is left as typed, and Controlla rejects it on saving.
    ''' </summary>
    Private Sub Mostra_Comune()
        On Error Resume Next
        If String.IsNullOrEmpty(Me.txtComune.Text) = False Then
            Dim prov As String = String.Empty
            Dim comuneTESTO As String = Me.txtComune.Text
            Dim cap As String = String.Empty
            Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(comuneTESTO, cap, prov)
            If prov <> "" Then
                Me.txtComune.Text = Me.txtComune.Text.Substring(0, 1).ToUpper & Me.txtComune.Text.Substring(1)
                Me.txtProv.Text = prov
            End If
        End If

    End Sub

    ''' <summary>
    ''' All three panels share one handler, so expanding or collapsing any of them resizes the
    ''' description panel.
    ''' </summary>
    Private Sub ExpandablePanel_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelDescrizione.ExpandedChanged, ExpandablePanelImmobile.ExpandedChanged, ExpandablePanelIndirizzo.ExpandedChanged
        Call AdattaPanelDescrizione()
    End Sub

    ''' <summary>
    ''' The description panel takes the height left over in the left panel, e.g. 700 minus 200 and
    ''' 250 minus a 10 margin gives 240; it is skipped while loading or when the panel is collapsed.
    ''' </summary>
    Private Sub AdattaPanelDescrizione()
        On Error Resume Next
        If esci Then Exit Sub
        If Not (Me.ExpandablePanelDescrizione.Expanded) Then Exit Sub
        Me.ExpandablePanelDescrizione.Height = Me.PanelSinistra.Height - Me.ExpandablePanelIndirizzo.Height - Me.ExpandablePanelImmobile.Height - 10

    End Sub
    ''' <summary>
    ''' The left panel takes 0.618 of the control's width, e.g. 1000 gives 618, but the 900-pixel
    ''' MinimumSize set in Init keeps it from getting narrower than that.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        Me.PanelSinistra.Width = Me.Width * 0.618

        Call AdattaPanelDescrizione()
    End Sub
    ''' <summary>
    ''' Builds the classification list in a fixed order from the enum-to-text mapping; BeginUpdate
    ''' and EndUpdate wrap the refill so the combo redraws once.
    ''' </summary>
    Public Sub init_cmbClassificazione()
        On Error Resume Next
        Dim elenco As New List(Of String)
        elenco.Clear()
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.__PREDEFINITO))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_3))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_3))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.COMPLESSO_PRODUTTIVO))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_1_2))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.EDIFICIO_ALIMENTATO_RETE_TERMICA))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.EDIFICIO_DI_NUOVA_COSTRUZIONE))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.EDIFICIO_VINCOLATO))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_3))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.PARROCCHIA))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.RIFUGI))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.E_6_2))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.STRUTTURE_STAGIONALI))
        elenco.Add(clDati.CLASSIFICAZIONE_Da_Enum_a_String(clProgetto.E_CLASSIFICAZIONE.CASA_DI_RIPOSO))
        cmbClassificazione.BeginUpdate()
        Me.cmbClassificazione.Items.Clear()
        Me.cmbClassificazione.Items.AddRange(elenco.ToArray)
        cmbClassificazione.EndUpdate()
        Me.cmbClassificazione.DropDownWidth = 400
    End Sub
    ''' <summary>
    ''' Requires a non-empty name and a municipality that exists in the database; an ID of 0 after
    ''' the lookup means not found. On the first two failures focus moves to the faulty box, on the
    ''' last it does not.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        If Me.txtNome.Text = "" Then
            MsgBox(My.Resources.Resources.Il_nome_è_necessario, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
            Me.txtNome.Focus()
            Return False
        End If

        If Me.txtComune.Text = "" Then
            MsgBox(My.Resources.Resources.E_necessario_selezionare_il_co, vbExclamation + vbOKOnly, My.Resources.Resources.Attenzione)
            Me.txtComune.Focus()
            Return False
        Else
            Dim comune As New TERMOLOG.Archivi.Elementi.Comune
            Call comune.RetrieveFromDb(ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.Text, False), Programma.Nome_db, Nothing)
            If comune.ID = 0 Then
                MsgBox(My.Resources.Resources.Selezionare_correttamente_il_c, vbInformation + vbOKOnly, My.Resources.Resources.Attenzione)
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' On Error GoTo 0 lets errors here rise to Registra's handler. Each heated zone of the
    ''' building gets an equal share of the zone 1 totals, e.g. gross area 120 over 3 zones gives 40
    ''' each, while heights are copied unchanged to every zone.
    ''' </summary>
    Private Sub Registra_InfoImmobile()
        On Error GoTo 0
        Dim ZoneRiscaldSR As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ZoneRiscaldSR.RetrieveFromDB(Nothing, 3, Archivi.ClGlobal.edificio, Archivi.ClGlobal.edificio.GUID, False, False, False)
        For Each ZonaRScaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldSR
            ZonaRScaldata.boolGeometriaGrafica = False

            ZonaRScaldata.SupLorda = txtSupLorda_Zona.Value / ZoneRiscaldSR.Count
            ZonaRScaldata.HMediaLorda = txtHMediaLorda_Zona.Value
            ZonaRScaldata.VolumeLordo = txtVLordo_Zona.Value / ZoneRiscaldSR.Count
            ZonaRScaldata.SupUtile = txtSupUtile_Zona.Value / ZoneRiscaldSR.Count
            ZonaRScaldata.HMediaNetta = txtHMediaNetta_Zona.Value
            ZonaRScaldata.VolumeNetto = txtVNetto_Zona.Value / ZoneRiscaldSR.Count
            ' A failed write throws and ends the loop, so zones written before it keep their new
            ' values.
            If Not ZonaRScaldata.writeOnDB(Nothing, ClGlobal.File_DB) Then Throw New Exception("Salvataggio dei dati della zona non riuscito.")
            'se esiste la prodedura cpRSI_EdificioZone_Scrivi che si attiva sulla inizializzazione del grid, è ovvio che ora dovrebbero andar via questi 3 pipponi.
        Next ZonaRScaldata

        'aggiorno SVNETTi\lorde delle zone e oggetto progetto corrente
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)
        ' SVAuto_2013 is turned off before the manually entered surfaces are written, and the
        ' unit's total is then recomputed from the six surface entries.
        Archivi.ClGlobal.edificio.SVAuto_2013 = False
        'superficie disperdente
        With Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(0)
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.PARETE_ESTERNO) = txtS_Parete_Esterno.Value
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Parete_ZNR) = txtS_Parete_ZNR.Value
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_Esterno) = txtS_Pavimento_Esterno.Value
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Pavimento_ZNR) = txtS_Pavimento_ZNR.Value
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_Esterno) = txtS_Coperture_Esterno.Value
            .Superfici.Superfici.Item(Archivi.Edificio.clSuperficie.TIPO_SUP.Coperture_ZNR) = txtS_Coperture_ZNR.Value
            .Superficie_2013 = .Superfici.SuperficieTotale

        End With
    End Sub

#End Region

    ''' <summary>
    ''' Crea only goes on if Registra succeeded; it then prepares the report files for the
    ''' municipality, copies its climatic data, fills the building's city data from the saved
    ''' project and stores the address fields in the wizard, so the next New_Load prefers them.
    ''' </summary>
    Public Function Crea() As Boolean
        Dim esito As Boolean = Me.Registra
        If esito = False Then
            Return False
        End If
        'copio zona climatica dalla collezione comuni del nuovo archivio
        Call clProgetto.creaFRsi_PerNuovaRelazione(Me.txtComune.Text, ClGlobal.folderTemp)
        Call Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(ClGlobal.folderTemp, Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Archivi.ClGlobal.prog.Comune, False))
        Call clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(Archivi.ClGlobal.prog.Comune, Nothing, Archivi.ClGlobal.prog)
        'posiziono nel dato edificio compreso nel file_rsi (per nuova relazione)
        Archivi.ClGlobal.edificio.Edifici.Item(0).Città.Nome = Archivi.ClGlobal.prog.Comune
        Archivi.ClGlobal.edificio.Edifici.Item(0).Città.Indirizzo = Archivi.ClGlobal.prog.Indirizzo
        Archivi.ClGlobal.edificio.Edifici.Item(0).Città.NCivico = Archivi.ClGlobal.prog.NCivico
        Archivi.ClGlobal.edificio.Edifici.Item(0).Città.CAP = Archivi.ClGlobal.prog.istanzaComune.CAP
        Archivi.ClGlobal.edificio.Edifici.Item(0).Città.Provincia = Archivi.ClGlobal.prog.istanzaComune.Provincia
        Archivi.ClGlobal.prog.Wizard.Indirizzo = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtIndirizzo.Text, False)
        Archivi.ClGlobal.prog.Wizard.Civico = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtNCivico.Text, False)
        Archivi.ClGlobal.prog.Wizard.Interno = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtInterno.Text, False)
        ' The wizard stores the province name looked up from the province code of the loaded
        ' municipality.
        Archivi.ClGlobal.prog.Wizard.Provincia = Archivi.ArchivioGenerale.DAComune.GetNomeProvincia(Programma.Nome_db, Archivi.ClGlobal.prog.istanzaComune.Provincia)
        Archivi.ClGlobal.prog.Wizard.Comune = Archivi.ClGlobal.prog.Comune
        Archivi.ClGlobal.prog.Wizard.Regione = Archivi.ClGlobal.prog.istanzaComune.Regione
        Return True
    End Function


#Region "IMMAGINE"
    ''' <summary>
    ''' With no file passed in, the user is asked to pick one; the image is resampled to the picture
    ''' box width and copied into the temp folder under the original file's name, e.g. choosing
    ''' casa.jpg sets prog.Immagine to "casa.jpg" while the copied content is the resampled one.
    ''' </summary>
    Private Sub Immagine_Chiedi(Optional ByVal nomeExt As String = "")

        On Error Resume Next
        Dim fileimmagine As String
        If nomeExt = "" Then
            fileimmagine = Programma.ChiediFileImmagine("", False)
        Else
            fileimmagine = nomeExt
        End If
        '----------------------------------------------------------
        Dim fileRidimensionato As String = ""
        If fileimmagine <> "" Then
            fileRidimensionato = Immagini.RicampionamentoImmagineNew(fileimmagine, Me.pctCopertina.Width, False, "")
        End If
        '-------------------------------------------------------------
        If fileRidimensionato <> "" Then
            ' The previous image in the temp folder is deleted first, so copying a file with the
            ' same name does not hit an existing target.
            If IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine)) Then IO.File.Delete(IO.Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine))
            Archivi.ClGlobal.prog.Immagine = System.IO.Path.GetFileName(fileimmagine)
            System.IO.File.Copy(fileRidimensionato, IO.Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine))
            Me.pctCopertina.Image = Immagini.CaricaImmagine(IO.Path.Combine(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog.Immagine))
        End If
    End Sub
    ''' <summary>
    ''' Only resets the picture and the project's image name; the file already copied to the temp
    ''' folder is left in place.
    ''' </summary>
    Private Sub Immagine_Elimina()
        On Error Resume Next
        Me.pctCopertina.Image = Archivi.My.Resources.Resources.copertina
        Archivi.ClGlobal.prog.Immagine = String.Empty

    End Sub

#End Region
    ''' <summary>
    ''' Runs the municipality lookup each time the box loses focus after validation.
    ''' </summary>
    Private Sub txtComune_Validated(sender As Object, e As EventArgs) Handles txtComune.Validated
        On Error Resume Next

        Mostra_Comune()

    End Sub

    ''' <summary>
    ''' Checking IRPEF hides the instrumental-building checkbox and its icon; the hidden box keeps
    ''' its Checked value, and Registra still saves it.
    ''' </summary>
    Private Sub ChkIRPEF_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIRPEF.CheckedChanged
        On Error Resume Next
        Me.ChkEdificioStrumentale.Visible = Not ChkIRPEF.Checked
        Me.PictureBoxStrumentale.Visible = Not ChkIRPEF.Checked
    End Sub

    ''' <summary>
    ''' Gross volume is rebuilt as area times height, e.g. 100 × 2.7 = 270, whenever either changes;
    ''' a volume typed directly is overwritten by the next area or height edit. Setting the volume
    ''' does not re-enter this handler.
    ''' </summary>
    Private Sub txtHMediaLorda_Zona_TextChanged(sender As Object, e As EventArgs) Handles txtHMediaLorda_Zona.TextChanged, txtSupLorda_Zona.TextChanged
        On Error Resume Next
        If esci Then Exit Sub
        txtVLordo_Zona.Value = CDbl(txtSupLorda_Zona.Value) * CDbl(txtHMediaLorda_Zona.Value)

    End Sub

    ''' <summary>
    ''' Same rule for net volume, from useful area and net height.
    ''' </summary>
    Private Sub txtHMediaNetta_Zona_TextChanged(sender As Object, e As EventArgs) Handles txtHMediaNetta_Zona.TextChanged, txtSupUtile_Zona.TextChanged
        On Error Resume Next
        If esci Then Exit Sub
        txtVNetto_Zona.Value = CDbl(txtSupUtile_Zona.Value) * CDbl(txtHMediaNetta_Zona.Value)

    End Sub

    ''' <summary>
    ''' Any of the six surface fields changing rebuilds the total label; non-numeric values are
    ''' skipped, and sup starts at 0.
    ''' </summary>
    Private Sub txtS_TextChanged(sender As Object, e As EventArgs) Handles txtS_Coperture_ZNR.TextChanged, txtS_Parete_Esterno.TextChanged _
        , txtS_Pavimento_ZNR.TextChanged, txtS_Coperture_Esterno.TextChanged, txtS_Parete_ZNR.TextChanged, txtS_Pavimento_Esterno.TextChanged
        On Error Resume Next
        If esci Then Exit Sub
        Dim sup As Double = Nothing
        If IsNumeric(txtS_Parete_Esterno.Value) Then sup += txtS_Parete_Esterno.Value
        If IsNumeric(txtS_Parete_ZNR.Value) Then sup += txtS_Parete_ZNR.Value
        If IsNumeric(txtS_Pavimento_Esterno.Value) Then sup += txtS_Pavimento_Esterno.Value
        If IsNumeric(txtS_Pavimento_ZNR.Value) Then sup += txtS_Pavimento_ZNR.Value
        If IsNumeric(txtS_Coperture_Esterno.Value) Then sup += txtS_Coperture_Esterno.Value
        If IsNumeric(txtS_Coperture_ZNR.Value) Then sup += txtS_Coperture_ZNR.Value
        lblSuperficieTOT.Text = String.Format("Superficie disperdente complessiva: <b>{0}</b> m²", sup.ToString(Formattazione.FormatArea))

    End Sub

    ''' <summary>
    ''' A click opens the file chooser through Immagine_Chiedi.
    ''' </summary>
    Private Sub pctCopertina_Click(sender As Object, e As EventArgs) Handles pctCopertina.Click
        Call Immagine_Chiedi()
    End Sub

    ''' <summary>
    ''' Only the first of several dropped files is used.
    ''' </summary>
    Private Sub pctCopertina_DragDrop(sender As Object, e As DragEventArgs) Handles pctCopertina.DragDrop
        On Error Resume Next
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then

            Dim FileSelezionati As String() = e.Data.GetData(DataFormats.FileDrop)
            Call Immagine_Chiedi(FileSelezionati(0))

        End If
    End Sub

    ''' <summary>
    ''' Every drag is accepted here; DragDrop then acts only on file drops.
    ''' </summary>
    Private Sub pctCopertina_DragOver(sender As Object, e As DragEventArgs) Handles pctCopertina.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctCopertina_DragEnter(sender As Object, e As DragEventArgs) Handles pctCopertina.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

End Class
End Namespace
