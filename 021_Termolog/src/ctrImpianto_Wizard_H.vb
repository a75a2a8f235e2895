' A user control for a wizard step that sets up the heating side of a building. The user picks
' hydronic, direct or ducted-air emission, the emitters for each, and a generator for each from a
' filtered catalog. New_Load stores the project, building and temp folder, fills the three
' generator combos and restores saved choices. Each combo has parallel lists (ID, type, service)
' that stay index-aligned with its items, and the selection handlers copy from them into the
' *_selezionato fields. Registra first calls SalvaImpostazioni to snapshot the active zones. Then,
' for each property unit, it creates a system with branches in every zone, followed by a central
' plant and generator linked to that just-added system. In reversible heat-pump mode, the GUIDs of
' cooling twin plants and reversible units go into public per-unit dictionaries.
Imports Termolog.Archivi
Imports RensaTra
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports System.Data.SqlServerCe

''' <summary>
''' Nearly every method here starts with On Error Resume Next. A failing statement is skipped and
''' the method carries on with the next one, so partial results are possible rather than an
''' exception reaching the caller.
''' </summary>
Public Class ctrImpianto_Wizard_H

    ''' <summary>
    ''' Kind of hydronic emitter for one branch. NIENTE marks "no second branch" in
    ''' Registra_SI_Ramificazioni_H_Idro.
    ''' </summary>
    Private Enum TIPO_IDRONICO
        NIENTE
        RADIATORE
        PANNELLO
        FANCOIL
    End Enum

    ''' <summary>
    ''' Filter on the generator's generation system in CaricaGeneratori. Qualsiasi is the first
    ''' member and applies no filter, so an unset variable of this type means "any".
    ''' </summary>
    Private Enum qualeGeneratore
        Qualsiasi
        PDC
        Biomassa
    End Enum

    ''' <summary>
    ''' Filter on the generator's Utilizzo in CaricaGeneratori. HC is chosen only when reversible
    ''' mode is on and the matching "use for cooling" box is checked.
    ''' </summary>
    Private Enum servizioBase
        H
        C
        HC
    End Enum

    ''' <summary>
    ''' Maps a property unit index to the GUID of its W system. Registra_GENERAZIONE_H_HW uses it to
    ''' link a combined plant, and falls back to the last W system when the index is absent.
    ''' </summary>
    Public Property DizionarioGUIDW As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Set only by New_Load. Registra and its helpers add systems and central plants to pEdificio,
    ''' so New_Load must run before Registra.
    ''' </summary>
    Dim pProgettoCorrente As clProgetto
    Dim pEdificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Folder passed to every generator, generator record and zone collection built here.
    ''' </summary>
    Dim pFolderTemp As String = ""

    ''' <summary>
    ''' Archive ID of the chosen hydronic generator. Archive import runs only when it is greater
    ''' than zero, so 0 yields a generator with the XML defaults alone.
    ''' </summary>
    Dim ID_GenH_selezionato_idronico As Integer = 0
    Dim Tipo_GENH_selezionato_idronico As Integer
    Dim nome_GenH_selezionato_idronico As String = ""
    ''' <summary>
    ''' Parallel to cmbRisc_Idronico.Items: entry i holds the integer SistemaGenerazione of item i,
    ''' compared against TIPO_GENERATORE_INDICE values when the generator is created.
    ''' </summary>
    Dim lista_tipo_GENH_idronico As New List(Of Integer)
    ''' <summary>
    ''' Parallel to the hydronic combo items, holding each generator's integer Utilizzo. It exists
    ''' only for the hydronic combo.
    ''' </summary>
    Dim lista_servizio_GENH_idronico As New List(Of Integer)
    Public servizio_GENH_selezionato_idronico As Integer

    Dim ID_GenH_selezionato_diretto As Integer = 0
    Dim Tipo_GENH_selezionato_diretto As Integer
    Dim nome_GenH_selezionato_diretto As String = ""
    Dim lista_tipo_GENH_diretto As New List(Of Integer)

    Dim ID_GenH_selezionato_aeraulico As Integer = 0
    Dim Tipo_GENH_selezionato_aeraulico As Integer
    Dim nome_GenH_selezionato_aeraulico As String = ""
    Dim lista_tipo_GENH_aeraulico As New List(Of Integer)

    ''' <summary>
    ''' ID lists kept index-aligned with the three combos. They are rebuilt by the
    ''' AggiornaGeneratori_* methods in the same loop as the combo items.
    ''' </summary>
    Dim lista_ID_genH_idronico As New List(Of Integer)
    Dim lista_ID_genH_aria As New List(Of Integer)
    Dim lista_ID_genH_diretto As New List(Of Integer)

    ''' <summary>
    ''' Combinata and SoloH decide the hydronic plant's service, the W system link, and which
    ''' settings file is read and written.
    ''' </summary>
    Public Property Combinata As Boolean
    Public Property SoloH As Boolean

    ''' <summary>
    ''' Generator catalog, hidden from the designer. It is loaded lazily by AggiornaGeneratori and
    ''' replaced whenever a dialog picks a generator missing from a combo.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As Archivi.Elementi.clCollezioneGeneratori

    ''' <summary>
    ''' Zones that receive branches. If still Nothing when Registra runs, it is read from the
    ''' database, filtered by the building.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' Snapshots of the zone IDs ticked in each zone list. They are assigned only in
    ''' SalvaImpostazioni, so they are Nothing until that has run.
    ''' </summary>
    Dim ZoneAttive_idronico As List(Of Integer)
    Dim ZoneAttive_aria As List(Of Integer)
    Dim ZoneAttive_diretto As List(Of Integer)

    ''' <summary>
    ''' Per property unit, the GUIDPDCReversibile given to a reversible heat pump. Dictionary.Add
    ''' raises on a repeated unit index, and On Error Resume Next then skips the insert.
    ''' </summary>
    Public guidRevIdro As New Dictionary(Of Integer, String)
    Public guidRevDir As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Per property unit, the GUID of the cooling twin central plant cloned from the heating plant
    ''' in reversible mode.
    ''' </summary>
    Public guidAltraCTIdro As New Dictionary(Of Integer, String)
    Public guidAltraCTDir As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Returns a zone's design heat demand, computed once per zone and then served from
    ''' FieDesRadiatore. It reads the global building, project and folder rather than pEdificio and
    ''' pFolderTemp.
    ''' </summary>
    Private ReadOnly Property CalcolaFieDes(ByVal idZona As Integer) As Double

        Get

            ' The cache is created on first use.
            If FieDesRadiatore Is Nothing Then FieDesRadiatore = New Dictionary(Of Integer, Double)
            If Not FieDesRadiatore.ContainsKey(idZona) Then
                Dim _fie_des As Double = ctrZONA_Emissione_2013.CalcolaFieDes(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, idZona)
                FieDesRadiatore.Add(idZona, _fie_des)
            End If
            Return FieDesRadiatore(idZona)

        End Get

    End Property
    ''' <summary>
    ''' Cache for CalcolaFieDes keyed by zone ID. Nothing here clears it, so values last as long as
    ''' the control.
    ''' </summary>
    Private FieDesRadiatore As Dictionary(Of Integer, Double)

    Public nonDaiWarning As Boolean

    ''' <summary>
    ''' Copies the chosen item's ID, text, type and service from the parallel lists. When
    ''' SelectedIndex is -1 the list lookups raise and are skipped, so the ID, type and service keep
    ''' their previous values.
    ''' </summary>
    Private Sub cmbRisc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRisc_Idronico.SelectedIndexChanged

        On Error Resume Next

        ID_GenH_selezionato_idronico = lista_ID_genH_idronico(cmbRisc_Idronico.SelectedIndex)
        nome_GenH_selezionato_idronico = cmbRisc_Idronico.Text
        Tipo_GENH_selezionato_idronico = lista_tipo_GENH_idronico(cmbRisc_Idronico.SelectedIndex)
        servizio_GENH_selezionato_idronico = lista_servizio_GENH_idronico(cmbRisc_Idronico.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Same as the hydronic handler for the direct combo, without a service value.
    ''' </summary>
    Private Sub cmbRisc_Diretto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRisc_Diretto.SelectedIndexChanged

        On Error Resume Next

        ID_GenH_selezionato_diretto = lista_ID_genH_diretto(cmbRisc_Diretto.SelectedIndex)
        nome_GenH_selezionato_diretto = cmbRisc_Diretto.Text
        Tipo_GENH_selezionato_diretto = lista_tipo_GENH_diretto(cmbRisc_Diretto.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Same as the hydronic handler for the ducted-air combo.
    ''' </summary>
    Private Sub cmbRisc_Aria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRisc_Aria.SelectedIndexChanged

        On Error Resume Next

        ID_GenH_selezionato_aeraulico = lista_ID_genH_aria(cmbRisc_Aria.SelectedIndex)
        nome_GenH_selezionato_aeraulico = cmbRisc_Aria.Text
        Tipo_GENH_selezionato_aeraulico = lista_tipo_GENH_aeraulico(cmbRisc_Aria.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Reversible heat-pump mode. New_Load reads it to show the two "use for cooling" boxes, so
    ''' callers must set it before New_Load. It also switches the catalog filters to HC.
    ''' </summary>
    Public modalitàPDCRev As Boolean = False

    ''' <summary>
    ''' Handles all six emitter checkboxes. It refreshes the box image, manages the cooling
    ''' checkboxes, allows at most two of the three hydronic emitters, and makes fireplace and split
    ''' mutually exclusive.
    ''' </summary>
    Private Sub chk_H_CheckedChanged(sender As Object, e As EventArgs) Handles chkRAD_H.CheckedChanged, chkPAN_H.CheckedChanged, chkFAN_H.CheckedChanged, chkSPLIT_H.CheckedChanged, chkCAM_H.CheckedChanged, chkARIA_H.CheckedChanged

        'Gestione degli aggiornamenti immagini di sfondo e check fra H e W

        On Error Resume Next

        If sender Is chkARIA_H Then
            chkARIA_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.centrale_aria, My.Resources.centrale_aria), Image)
        End If

        If sender Is chkCAM_H Then
            chkCAM_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.camino_, My.Resources.camino_), Image)
            ' A radiator or fireplace choice hides its "use for cooling" box and unchecks it, so
            ' reversible filtering cannot stay on with those emitters.
            chkUtilizzaXRaff2.Visible = Not CType(sender, CheckBox).Checked AndAlso modalitàPDCRev
            If CType(sender, CheckBox).Checked Then chkUtilizzaXRaff2.Checked = False
        End If

        If sender Is chkFAN_H Then
            chkFAN_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.fancoil_, My.Resources.fancoil_), Image)
        End If

        If sender Is chkPAN_H Then
            chkPAN_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.pannelli_, My.Resources.pannelli_), Image)
        End If

        If sender Is chkRAD_H Then
            chkRAD_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.radiatori_, My.Resources.radiatori_), Image)
            chkUtilizzaXRaff1.Visible = Not CType(sender, CheckBox).Checked AndAlso modalitàPDCRev
            If CType(sender, CheckBox).Checked Then chkUtilizzaXRaff1.Checked = False
        End If

        If sender Is chkSPLIT_H Then
            chkSPLIT_H.Image = CType(IIf(CType(sender, CheckBox).Checked, My.Resources.split, My.Resources.split), Image)
        End If

        ' A non-empty Tag marks a box being unchecked by this handler itself. The nested event
        ' still updates the image but stops here, so unchecking does not cascade.
        If sender.tag <> "" Then Exit Sub

        ' When the third hydronic box is checked, one box is unchecked. Checking RAD undoes RAD
        ' itself, checking PAN clears FAN, and checking FAN clears PAN. Example: with RAD and PAN
        ' on, checking FAN turns PAN off.
        If chkRAD_H.Checked And chkPAN_H.Checked And chkFAN_H.Checked Then
            If sender Is chkRAD_H Then
                ' Tag is set around the change so the nested event exits early, then reset so
                ' later user clicks are handled again.
                chkRAD_H.Tag = "A"
                chkRAD_H.Checked = False
                chkRAD_H.Tag = ""
            End If

            If sender Is chkPAN_H Then
                chkFAN_H.Tag = "A"
                chkFAN_H.Checked = False
                chkFAN_H.Tag = ""
            End If

            If sender Is chkFAN_H Then
                chkPAN_H.Tag = "A"
                chkPAN_H.Checked = False
                chkPAN_H.Tag = ""
            End If
        End If

        ' Fireplace and split exclude each other: whichever was just checked wins and the other is
        ' cleared.
        If chkCAM_H.Checked And chkSPLIT_H.Checked Then
            If sender Is chkCAM_H Then
                chkSPLIT_H.Tag = "A"
                chkSPLIT_H.Checked = False
                chkSPLIT_H.Tag = ""
            End If

            If sender Is chkSPLIT_H Then
                chkCAM_H.Tag = "A"
                chkCAM_H.Checked = False
                chkCAM_H.Tag = ""
            End If
        End If

        ' The direct catalog filter depends on these two boxes (fireplace gives biomass, split
        ' gives heat pump), so the direct and ducted combos are rebuilt.
        If sender Is chkCAM_H Or sender Is chkSPLIT_H Then AggiornaGeneratori_Aria()

    End Sub

    ''' <summary>
    ''' The year field follows the heating panel's enabled state.
    ''' </summary>
    Private Sub PanelRISC_EnabledChanged(sender As Object, e As EventArgs) Handles PanelRISC.EnabledChanged
        lblAnnoH.Enabled = PanelRISC.Enabled
        txtAnnoH.Enabled = PanelRISC.Enabled
    End Sub

    ''' <summary>
    ''' Disabling PanelRISC is what makes every Registra_* helper return early, so excluding heating
    ''' creates nothing.
    ''' </summary>
    Private Sub chkEscludiH_CheckedChanged(sender As Object, e As EventArgs) Handles chkEscludiH.CheckedChanged

        PanelRISC.Enabled = Not chkEscludiH.Checked

    End Sub

    ''' <summary>
    ''' Turning direct emission off also clears fireplace and split.
    ''' Registra_SI_Ramificazioni_H_Diretta and Controlla then see no direct emitter.
    ''' </summary>
    Private Sub chkDiretto_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiretto.CheckedChanged

        PanelDiretto.Enabled = chkDiretto.Checked
        CtrElencoZoneDiretto.Enabled = chkDiretto.Checked

        If chkDiretto.Checked = False Then
            chkCAM_H.Checked = False
            chkSPLIT_H.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Turning hydronic emission off clears all three hydronic emitter boxes.
    ''' </summary>
    Private Sub chkIdronico_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdronico.CheckedChanged

        PanelIdronico.Enabled = chkIdronico.Checked
        CtrElencoZoneIdronico.Enabled = chkIdronico.Checked

        If chkIdronico.Checked = False Then
            chkPAN_H.Checked = False
            chkRAD_H.Checked = False
            chkFAN_H.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The single ducted emitter box simply mirrors chkAria.
    ''' </summary>
    Private Sub chkAria_CheckedChanged(sender As Object, e As EventArgs) Handles chkAria.CheckedChanged

        PanelAriaCanalizzata.Enabled = chkAria.Checked
        CtrElencoZoneAriaCanalizzata.Enabled = chkAria.Checked

        If chkAria.Checked = False Then
            chkARIA_H.Checked = False
        Else
            chkARIA_H.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the generator picker for water-side generators. In reversible mode with XRaff1 checked
    ''' it shows only reversible units instead of heating-only ones.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSelGenIdro.Click
        On Error Resume Next  'Per evitare un blocco Exception apparentemente non gestibile altrimenti
        Dim SelGen As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI, Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, False, False, Nothing, False) With {.StoSelezionandoGeneratore = True}
        If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
            SelGen.SoloRiscaldamento = False
            SelGen.SoloReversibili = True
        Else
            SelGen.SoloRiscaldamento = True
            SelGen.SoloReversibili = False
        End If

        SelGen.ShowDialog()

        ' An idSelezione of 0 means the dialog closed without a choice, and nothing changes.
        If SelGen.idSelezione <> 0 Then
            ' A generator absent from the combo (for example outside the preferred-only catalog)
            ' triggers a catalog reload and a rebuild of this combo. The rebuild resets the
            ' selection to the first item.
            If Not lista_ID_genH_idronico.Contains(SelGen.idSelezione) Then
                Generatori = New clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti)
                AggiornaGeneratori_Idro()
            End If

            Dim _index As Integer = 0
            ' Selects the combo item whose parallel ID matches. This raises SelectedIndexChanged,
            ' which fills the selection fields from the lists.
            For _index = 0 To lista_ID_genH_idronico.Count - 1
                If lista_ID_genH_idronico(_index) = SelGen.idSelezione Then
                    cmbRisc_Idronico.SelectedIndex = _index
                    Exit For
                End If
            Next

            ' The ID and type are then overwritten from the dialog itself, so they hold the
            ' dialog's values even if no combo item matched.
            ID_GenH_selezionato_idronico = SelGen.idSelezione
            nome_GenH_selezionato_idronico = cmbRisc_Idronico.Text
            ' Maps the dialog's generator family onto the TIPO_GENERATORE_INDICE values that
            ' Registra_GENERAZIONE_H_HW switches on.
            Select Case SelGen.TipoSelezionato
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE
                    Tipo_GENH_selezionato_idronico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_idronico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
                    Tipo_GENH_selezionato_idronico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
                    Tipo_GENH_selezionato_idronico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_idronico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CHILLER
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Picker for ducted-air generators: air fluid, heating-only, with no reversible option. It
    ''' follows the same reload, select and map sequence as the hydronic button.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next  'Per evitare un blocco Exception apparentemente non gestibile altrimenti
        Dim SelGen As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI, Archivi.Elementi.Generatore.E_FLUIDO.ARIA, False, False, Nothing, False) With {.StoSelezionandoGeneratore = True}
        SelGen.SoloRiscaldamento = True
        SelGen.ShowDialog()

        If SelGen.idSelezione <> 0 Then
            If Not lista_ID_genH_aria.Contains(SelGen.idSelezione) Then
                Generatori = New clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti)
                AggiornaGeneratori_Aria_Aer()
            End If

            Dim _index As Integer = 0
            For _index = 0 To lista_ID_genH_aria.Count - 1
                If lista_ID_genH_aria(_index) = SelGen.idSelezione Then
                    cmbRisc_Aria.SelectedIndex = _index
                    Exit For
                End If
            Next

            ID_GenH_selezionato_aeraulico = SelGen.idSelezione
            nome_GenH_selezionato_aeraulico = cmbRisc_Aria.Text
            Select Case SelGen.TipoSelezionato
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE
                    Tipo_GENH_selezionato_aeraulico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_aeraulico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
                    Tipo_GENH_selezionato_aeraulico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
                    Tipo_GENH_selezionato_aeraulico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_aeraulico = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CHILLER
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Picker for direct emission. It opens on biomass when the fireplace is checked and on heat
    ''' pumps otherwise, and applies the reversible filter when XRaff2 is checked in reversible
    ''' mode.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles btnSelGenDir.Click
        On Error Resume Next  'Per evitare un blocco Exception apparentemente non gestibile altrimenti
        Dim SelGen As New ArchiviUI.frmGeneratoriNew(True, CType(IIf(chkCAM_H.Checked, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE), ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE), Archivi.Elementi.Generatore.E_FLUIDO.ARIA, False, False, Nothing, False) With {.StoSelezionandoGeneratore = True}
        If modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked Then
            SelGen.SoloRiscaldamento = False
            SelGen.SoloReversibili = True
        Else
            SelGen.SoloRiscaldamento = True
            SelGen.SoloReversibili = False
        End If
        SelGen.ShowDialog()

        If SelGen.idSelezione <> 0 Then
            If Not lista_ID_genH_diretto.Contains(SelGen.idSelezione) Then
                Generatori = New clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti)
                AggiornaGeneratori_Aria_Dir()
            End If

            Dim _index As Integer = 0
            For _index = 0 To lista_ID_genH_diretto.Count - 1
                If lista_ID_genH_diretto(_index) = SelGen.idSelezione Then
                    cmbRisc_Diretto.SelectedIndex = _index
                    Exit For
                End If
            Next

            ID_GenH_selezionato_diretto = SelGen.idSelezione
            nome_GenH_selezionato_diretto = cmbRisc_Diretto.Text
            Select Case SelGen.TipoSelezionato
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE
                    Tipo_GENH_selezionato_diretto = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_diretto = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
                    Tipo_GENH_selezionato_diretto = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
                    Tipo_GENH_selezionato_diretto = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                    Tipo_GENH_selezionato_diretto = clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CHILLER
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The thousandths value matters only when apportioning is on. SettaRipartizione reads both
    ''' controls.
    ''' </summary>
    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        lblMillesimi.Enabled = chkRipartisci.Checked
        txtMillesimi.Enabled = chkRipartisci.Checked
    End Sub

    ''' <summary>
    ''' Reloads the catalog when forza is True or no catalog exists yet, then rebuilds all three
    ''' combos. The database name and preferred-only flag come from program settings.
    ''' </summary>
    Public Sub AggiornaGeneratori(ByVal forza As Boolean)
        On Error Resume Next
        If forza OrElse Generatori Is Nothing Then
            Generatori = New clCollezioneGeneratori
            Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti)
        End If

        AggiornaGeneratori_Idro()
        AggiornaGeneratori_Aria()

        ' Tooltips report the item count with "N0" formatting, e.g. 1234 items appear as "1,234"
        ' under an English culture.
        ToolTip1.SetToolTip(cmbRisc_Idronico, String.Format(My.Resources.Resources.Elenco_dei_0_generatori_con_fl0, cmbRisc_Idronico.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRisc_Diretto, String.Format(My.Resources.Resources.Elenco_dei_0_generatori_con_fl1, cmbRisc_Diretto.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRisc_Aria, String.Format(My.Resources.Resources.Elenco_dei_0_generatori_con_fl1, cmbRisc_Aria.Items.Count.ToString("N0")))
    End Sub
    ''' <summary>
    ''' Rebuilds the hydronic combo and its three parallel lists from CaricaGeneratori. Each entry
    ''' "ID|Text|type|service" is split. For example "42|Name|3|5" adds item "Name" with ID 42, type
    ''' 3 and service 5.
    ''' </summary>
    Private Sub AggiornaGeneratori_Idro()
        On Error Resume Next

        ' Lists are cleared together with the combo items so index i still refers to the same
        ' generator in all four.
        lista_ID_genH_idronico.Clear()
        lista_tipo_GENH_idronico.Clear()

        lista_servizio_GENH_idronico.Clear()

        Dim elenco_g As List(Of String)
        Dim elenco_ridotto As New List(Of String)

        ' BeginUpdate/EndUpdate suppress repainting while items are replaced.
        cmbRisc_Idronico.BeginUpdate()
        cmbRisc_Idronico.Items.Clear()

        ' Water generators only, with no generation-system filter. The service filter is HC when
        ' reversible mode and XRaff1 apply, otherwise H.
        elenco_g = CaricaGeneratori(Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, CType(IIf(modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked, servizioBase.HC, servizioBase.H), servizioBase), qualeGeneratore.Qualsiasi)

        For i As Integer = 0 To elenco_g.Count - 1
            elenco_ridotto.Add(elenco_g(i).Split("|")(1))

            lista_ID_genH_idronico.Add(CType(elenco_g(i).Split("|")(0), Integer))

            lista_tipo_GENH_idronico.Add(CType(elenco_g(i).Split("|")(2), Integer))

            lista_servizio_GENH_idronico.Add(CType(elenco_g(i).Split("|")(3), Integer))

        Next

        cmbRisc_Idronico.Items.AddRange(elenco_ridotto.ToArray)

        ' Choosing item 0 raises SelectedIndexChanged, which refreshes the selection fields. An
        ' empty catalog leaves those fields at their previous values.
        If cmbRisc_Idronico.Items.Count > 0 Then cmbRisc_Idronico.SelectedIndex = 0

        cmbRisc_Idronico.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds both air-side combos, direct first and then ducted.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria()
        AggiornaGeneratori_Aria_Dir()
        AggiornaGeneratori_Aria_Aer()
    End Sub

    ''' <summary>
    ''' Rebuilds the direct combo. The generation filter is biomass for a fireplace, heat pump for a
    ''' split, and any otherwise.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria_Dir()
        On Error Resume Next

        lista_ID_genH_diretto.Clear()
        lista_tipo_GENH_diretto.Clear()

        Dim elenco_g As List(Of String)
        Dim elenco_ridotto As New List(Of String)

        cmbRisc_Diretto.BeginUpdate()
        cmbRisc_Diretto.Items.Clear()

        Dim doppio As Boolean = chkSPLIT_H.Checked OrElse (modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked)
        Dim generatoreTipo As qualeGeneratore
        ' With neither box checked, generatoreTipo keeps its default Qualsiasi and no type filter
        ' applies.
        If chkCAM_H.Checked Then
            generatoreTipo = qualeGeneratore.Biomassa
        ElseIf chkSPLIT_H.Checked Then
            generatoreTipo = qualeGeneratore.PDC
        End If
        ' Air generators, with the service filter switched to HC by reversible mode plus XRaff2.
        elenco_g = CaricaGeneratori(Archivi.Elementi.Generatore.E_FLUIDO.ARIA, CType(IIf(modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked, servizioBase.HC, servizioBase.H), servizioBase), generatoreTipo)

        lista_ID_genH_diretto.Clear()
        lista_tipo_GENH_diretto.Clear()
        For i As Integer = 0 To elenco_g.Count - 1
            elenco_ridotto.Add(elenco_g(i).Split("|")(1))

            lista_ID_genH_diretto.Add(CType(elenco_g(i).Split("|")(0), Integer))

            lista_tipo_GENH_diretto.Add(CType(elenco_g(i).Split("|")(2), Integer))
        Next

        cmbRisc_Diretto.Items.AddRange(elenco_ridotto.ToArray)

        If cmbRisc_Diretto.Items.Count > 0 Then cmbRisc_Diretto.SelectedIndex = 0

        cmbRisc_Diretto.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the ducted combo from air-side heat pumps with the heating service filter,
    ''' independent of any checkbox.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria_Aer()
        On Error Resume Next

        lista_ID_genH_aria.Clear()
        lista_tipo_GENH_aeraulico.Clear()

        Dim elenco_g As List(Of String)
        Dim elenco_ridotto As New List(Of String)

        elenco_g = CaricaGeneratori(Archivi.Elementi.Generatore.E_FLUIDO.ARIA, servizioBase.H, qualeGeneratore.PDC)

        elenco_ridotto.Clear()

        lista_ID_genH_aria.Clear()
        lista_tipo_GENH_aeraulico.Clear()
        For i As Integer = 0 To elenco_g.Count - 1
            elenco_ridotto.Add(elenco_g(i).Split("|")(1))

            lista_ID_genH_aria.Add(CType(elenco_g(i).Split("|")(0), Integer))

            lista_tipo_GENH_aeraulico.Add(CType(elenco_g(i).Split("|")(2), Integer))
        Next

        cmbRisc_Aria.BeginUpdate()

        cmbRisc_Aria.Items.Clear()
        cmbRisc_Aria.Items.AddRange(elenco_ridotto.ToArray)

        If cmbRisc_Aria.Items.Count > 0 Then cmbRisc_Aria.SelectedIndex = 0

        cmbRisc_Aria.EndUpdate()
    End Sub


    ''' <summary>
    ''' Fills a branch the caller has just appended to ZR.Ramificazioni_H. It sets the name, the
    ''' active flag, the emission descriptors and suggested design temperatures, and adds one
    ''' terminal emitter sized from the zone's design demand.
    ''' </summary>
    Private Sub Crea_Ramificazione_H_Idronica(ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal Ram_H As Archivi.cl_Ramificazione_H, ByVal attivo As Boolean, ByVal TipoRam_IDRO As TIPO_IDRONICO)
        On Error Resume Next

        With Ram_H
            ' The count already includes this branch, so the first branch of a zone is named from
            ' 1.
            .Nome = .CreaNome_Default(ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .boolAttiva_2013 = attivo
            Select Case TipoRam_IDRO
                Case TIPO_IDRONICO.RADIATORE
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                Case TIPO_IDRONICO.PANNELLO
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                Case TIPO_IDRONICO.FANCOIL
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            End Select

            'N.B.   PER VALORI RICAVATI DA UNI-EN-442-1-IT:2004 ***********

            Dim Teta_f_des As Double
            Dim Teta_r_des As Double
            ' Supply and return temperatures come back ByRef, suggested from the below-4
            ' descriptor. They are used both for the branch and for the terminal.
            Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(.enum_Descrizione_Minore4, Teta_f_des, Teta_r_des)
            .Teta_f_des = CType(Teta_f_des, Single)
            .Teta_r_des = CType(Teta_r_des, Single)

            ' The design temperature difference is measured against the zone's internal heating
            ' temperature.
            .DeltaTeta_des = CType(Archivi.cl_Ramificazione_H.Calcola_DetaTetaDes(Teta_f_des, Teta_r_des, ZR.TempIntRiscaldamento), Single)


            ' The terminal inherits the branch temperatures and is marked as having no regulation.
            Dim _ramificazione As New Archivi.cl_Ramificazione_TerminaleEmissione
            With _ramificazione
                .Nome = Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(Ram_H.coll_TerminaliEmissione.Count)
                .T_mandata = Teta_f_des
                .T_ritorno = Teta_r_des
                .boolSenzaRegolazione = True
                Select Case TipoRam_IDRO
                    Case TIPO_IDRONICO.RADIATORE
                        'Radiatori generici
                        .Esponente_curva = 1.3
                        .boolRicavaB = True
                        .Potenza_termica_nominale = 65.0
                        ' Worked case with suggested temperatures of 70 and 60: the mean is 65, so
                        ' the difference is 45. B = 65/45^1.3 and Fi_primo_des = B*45^1.3 = 65. If
                        ' the zone demand is 1300, CoeffMolt = CInt(1300/65) = 20 and Fi_des =
                        ' 1300.
                        .Differenza_T_media_fluido_ambiente = ((.T_mandata + .T_ritorno) / 2) - 20
                        .B = (.Potenza_termica_nominale / .Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        .Fi_primo_des = .B * .Differenza_T_media_fluido_ambiente ^ .Esponente_curva
                        Dim _fie_des As Double = CalcolaFieDes(ZR.Id)
                        ' CInt rounds to the nearest integer with ties to even, e.g. 1332/65 =
                        ' 20.49 gives 20, so Fi_des can differ from the zone demand by up to half
                        ' a unit of 65.
                        .CoeffMolt = CInt(_fie_des / 65.0)
                        .Fi_des = .Fi_primo_des * .CoeffMolt

                        ' The terminal is computed for heating at a fixed 20 °C, and its Fi_des is
                        ' then copied onto the branch.
                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20.0)

                        Ram_H.Fi_des = CType(.Fi_des, Single)

                        Ram_H.coll_TerminaliEmissione.Add(_ramificazione)
                    Case TIPO_IDRONICO.PANNELLO
                        'Radiante a pavimento
                        .Esponente_curva = 1.1
                        '   qui non si usa ".boolRicavaB = True"
                        '   l'utente deve sapere che il valore di "Fi_primo_des" è
                        '   indicativo poichè questa tipologia di ramificazione è soggetta a:
                        '       a) presenza dell'isolante acustico
                        '       b) interasse tubo (in cm)
                        .Potenza_termica_nominale = 80.0
                        .Differenza_T_media_fluido_ambiente = ((.T_mandata + .T_ritorno) / 2) - 20
                        ' For floor panels the multiplier is the zone's useful floor area rather
                        ' than a unit count.
                        .CoeffMolt = ZR.SupUtile
                        .Fi_des = .Fi_primo_des * .CoeffMolt

                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20.0)

                        Ram_H.Fi_des = CType(.Fi_des, Single)

                        Ram_H.coll_TerminaliEmissione.Add(_ramificazione)
                    Case TIPO_IDRONICO.FANCOIL
                        'Ventilconvettore
                        .Esponente_curva = 1.0
                        .boolRicavaB = True
                        .Potenza_termica_nominale = 65.0
                        .Differenza_T_media_fluido_ambiente = ((.T_mandata + .T_ritorno) / 2) - 20
                        ' The same sizing as radiators, with exponent 1. The mean temperatures
                        ' come from the fan-coil descriptor.
                        .B = (.Potenza_termica_nominale / .Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        .Fi_primo_des = .B * .Differenza_T_media_fluido_ambiente ^ .Esponente_curva
                        Dim _fie_des As Double = CalcolaFieDes(ZR.Id)
                        .CoeffMolt = CInt(_fie_des / 65.0)
                        .Fi_des = .Fi_primo_des * .CoeffMolt

                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20.0)

                        Ram_H.Fi_des = CType(.Fi_des, Single)

                        Ram_H.coll_TerminaliEmissione.Add(_ramificazione)
                End Select
                ' A multiplier of 0 (demand below 32.5 after rounding) becomes 50. This runs after
                ' Calcola and after the branch Fi_des was copied, so only the terminal's stored
                ' CoeffMolt changes.
                If .CoeffMolt = 0 Then
                    .CoeffMolt = 50
                End If
            End With
        End With
    End Sub
    ''' <summary>
    ''' Creates one direct-emission system and a branch in every zone, returning True only when it
    ''' did. Registra runs the direct generation step only on True.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Diretta(ByVal nUI As Integer) As Boolean
        On Error Resume Next

        If Not PanelRISC.Enabled Then Return False
        If chkDiretto.Checked = False Then Return False
        If chkCAM_H.Checked = False AndAlso chkSPLIT_H.Checked = False Then Return False

        ' With centralized heating only the first property unit builds the system, and it serves
        ' all zones.
        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Return False

        Dim _str_Guid_SI_H As String = ""
        Dim _boolCreato As Boolean = False

        ' For independent units the system is built only if at least one of this unit's zones is
        ' ticked in the direct zone list.
        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            _boolCreato = True
        Else
            For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_diretto.Contains(_ZR.Id) Then
                    _boolCreato = True
                    Exit For
                End If
            Next
        End If

        ' Exit Function returns the default False.
        If _boolCreato = False Then Exit Function

        Dim _SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        With _SI_H
            .Codice = .CreaCodice_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = .CreaNome_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            .RipartizioneAutomaticaCENED = chkRipartisci.Checked
            _str_Guid_SI_H = .GUID
            ' The system is appended last, which the generation step relies on when it links its
            ' central plant to the last system in SistemiImpiantistici_H.
            pEdificio.SistemiImpiantistici_H.Add(_SI_H)
        End With

        ' Every zone of the building gets a branch on this system. It is active only if the zone
        ' belongs to this unit (or heating is centralized) and is ticked. Example: zone 5 of unit
        ' 1, on the pass for unit 0, gets an inactive branch.
        For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            _boolCreato = False
            If _ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Riscaldamento Then _boolCreato = ZoneAttive_diretto.Contains(_ZR.Id)

            _ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(_str_Guid_SI_H))
            With _ZR.Ramificazioni_H(_ZR.Ramificazioni_H.Count - 1)
                .Nome = .CreaNome_Default(_ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = _boolCreato

                If chkCAM_H.Checked Then
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                ElseIf chkSPLIT_H.Checked Then
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                End If

                ' Marking Fi_des as known with 1000 as a placeholder lets
                ' Registra_GENERAZIONE_H_Diretto find these branches and overwrite the value from
                ' the generator power.
                .conoscoDato_Fi_des = True
                .Fi_des = 1000.0
            End With
        Next
        Return True

    End Function

    ''' <summary>
    ''' Ducted-air counterpart of the direct method: it uses the ducted zone list and air-system
    ''' descriptors, and fixes the supply air temperature at 20.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Aereaulica(ByVal nUI As Integer) As Boolean
        On Error Resume Next

        If Not PanelRISC.Enabled Then Return False
        If chkAria.Checked = False Then Return False
        If chkARIA_H.Checked = False Then Return False

        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Return False

        Dim _str_Guid_SI_H As String = ""
        Dim _boolCreato As Boolean = False

        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            _boolCreato = True
        Else
            For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_aria.Contains(_ZR.Id) Then
                    _boolCreato = True
                    Exit For
                End If
            Next
        End If

        If _boolCreato = False Then Exit Function

        Dim _SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        With _SI_H
            .Codice = .CreaCodice_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = .CreaNome_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
            .RipartizioneAutomaticaCENED = chkRipartisci.Checked
            .Aeraulico_TemperaturaImmissioneAria = 20.0
            _str_Guid_SI_H = .GUID
            pEdificio.SistemiImpiantistici_H.Add(_SI_H)
        End With

        For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            _boolCreato = False
            If _ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Riscaldamento Then _boolCreato = ZoneAttive_aria.Contains(_ZR.Id)

            _ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(_str_Guid_SI_H))
            With _ZR.Ramificazioni_H(_ZR.Ramificazioni_H.Count - 1)
                .Nome = .CreaNome_Default(_ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = _boolCreato

                .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
                .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile

            End With
        Next
        Return True

    End Function
    ''' <summary>
    ''' Hydronic counterpart. Each zone receives one or two branches built by
    ''' Crea_Ramificazione_H_Idronica, according to the checked emitters.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Idro(ByVal nUI As Integer) As Boolean
        On Error Resume Next

        If Not PanelRISC.Enabled Then Return False
        If chkIdronico.Checked = False Then Return False
        If chkFAN_H.Checked = False AndAlso chkPAN_H.Checked = False AndAlso chkRAD_H.Checked = False Then Return False


        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Return False

        Dim _boolCreato As Boolean = False

        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            _boolCreato = True
        Else
            For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_idronico.Contains(_ZR.Id) Then
                    _boolCreato = True
                    Exit For
                End If
            Next
        End If

        If _boolCreato = False Then Exit Function

        Dim _str_Guid_SI_H As String = ""
        Dim _SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        With _SI_H
            .Codice = .CreaCodice_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = .CreaNome_Default(pEdificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            .RipartizioneAutomaticaCENED = chkRipartisci.Checked
            _str_Guid_SI_H = .GUID
            pEdificio.SistemiImpiantistici_H.Add(_SI_H)
        End With


        ' Checked emitters map to at most two branch types, with priority radiator, then panel,
        ' then fan coil. Example: PAN and FAN give PANNELLO then FANCOIL, and FAN alone gives
        ' FANCOIL. If all three were checked, fan coil would be dropped.
        Dim p_Idro_Ramificazione1 As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE
        Dim p_Idro_Ramificazione2 As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE


        If chkRAD_H.Checked Then
            p_Idro_Ramificazione1 = TIPO_IDRONICO.RADIATORE
            If chkPAN_H.Checked Then
                p_Idro_Ramificazione2 = TIPO_IDRONICO.PANNELLO
            ElseIf chkFAN_H.Checked Then
                p_Idro_Ramificazione2 = TIPO_IDRONICO.FANCOIL
            Else

            End If
        ElseIf chkPAN_H.Checked Then
            p_Idro_Ramificazione1 = TIPO_IDRONICO.PANNELLO
            If chkFAN_H.Checked Then
                p_Idro_Ramificazione2 = TIPO_IDRONICO.FANCOIL
            End If
        Else
            p_Idro_Ramificazione1 = TIPO_IDRONICO.FANCOIL
        End If

        For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            Dim _boolattiva_Ram_solo_se_attiva_la_zona As Boolean = False
            ' A branch is active only for this unit's zones (or any zone when centralized) that
            ' are ticked in the hydronic zone list.
            If _ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Riscaldamento Then _boolattiva_Ram_solo_se_attiva_la_zona = ZoneAttive_idronico.Contains(_ZR.Id)

            _ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(_str_Guid_SI_H))
            Crea_Ramificazione_H_Idronica(_ZR, _ZR.Ramificazioni_H(_ZR.Ramificazioni_H.Count - 1), _boolattiva_Ram_solo_se_attiva_la_zona, p_Idro_Ramificazione1)
            ' The second branch is added only when two emitter kinds were chosen.
            If p_Idro_Ramificazione2 = TIPO_IDRONICO.NIENTE Then Continue For
            _ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(_str_Guid_SI_H))
            Crea_Ramificazione_H_Idronica(_ZR, _ZR.Ramificazioni_H(_ZR.Ramificazioni_H.Count - 1), _boolattiva_Ram_solo_se_attiva_la_zona, p_Idro_Ramificazione2)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Creates the central plant and generator for the ducted system that Registra has just added.
    ''' nGeneratore is shared across all calls so generator names get increasing suffixes.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_Aeraulico(ByVal nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next

        If Not PanelRISC.Enabled Then Exit Sub
        If Not cmbRisc_Aria.Enabled Then Exit Sub

        ' Centralized heating builds plant and generator only once, on the first unit.
        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Exit Sub

        Dim _str_Guid_CT As String = ""
        Dim _servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim _CT As New Archivi.cl_CentraleTermica
        ' Apportioning is set from the form before the plant is configured.
        SettaRipartizione(_CT)
        With _CT
            .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H    'Potrebbe convertirsi a M (Misto Riscaldamento/ACS)
            .Nome = cl_CentraleTermica.CreaNome_Default(pEdificio.CentraliTermiche.Count)
            ' Links to the last heating system added. This is correct only because Registra calls
            ' this right after Registra_SI_Ramificazioni_H_Aereaulica returned True.
            .GUID_SI_H = pEdificio.SistemiImpiantistici_H(pEdificio.SistemiImpiantistici_H.Count - 1).GUID
            .bool31 = False
            _str_Guid_CT = .GUID
            _servizio = .Servizio
            pEdificio.CentraliTermiche.Add(_CT)
        End With

        ' The generator is built only when the combo has a selection. The plant exists either way.
        If cmbRisc_Aria.SelectedIndex >= 0 Then
            ' qui creo il GENERATORE
            Dim Gen_DB As New Archivi.clGeneratore_DB(pFolderTemp)
            nGeneratore += 1
            ' Dispatches on the type stored by the combo handler or picker. District heating
            ' builds no generator object here, so the record below keeps its default category and
            ' name.
            Select Case Tipo_GENH_selezionato_aeraulico
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                    Dim Gen As New Archivi.clGeneratore_Gas_CombustibileFossile(pFolderTemp, _str_Guid_CT, _servizio, 2000)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------
                    Gen.MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013
                    ' Not binds tighter than And, so this is (not centralized hot water) and
                    ' (service W). The plant service here is H, so the result is False.
                    Gen.prospetto31_GeneratoreDiRelazione = Not pEdificio.CENTRALIZZATO_ACS And _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    ' XML defaults are loaded first, and the archive import then overwrites them
                    ' with the catalog generator's data.
                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_aeraulico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Gen, ID_GenH_selezionato_aeraulico, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                    ' A zero W-side capacity is filled from the heating capacity.
                    If Gen.Fi_gn_Pn_SempW = 0 Then Gen.Fi_gn_Pn_SempW = Gen.Fi_gn_Pn_Semp

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    ' Generator XML is saved before the record's category and name are set and the
                    ' record is written.
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                    Dim Gen As New Archivi.clPompaDiCalore(pFolderTemp, _str_Guid_CT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_aeraulico > 0 Then
                        ' The import can change the generator's service. When the plant is
                        ' heating-only, the service is forced back to H to match.
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Gen, ID_GenH_selezionato_aeraulico, -1000.0)
                        If _servizio <> Gen.Servizio Then   ' SOLO SE "CT.Servizio" è diverso da "Gen.Servizio"
                            If _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                Gen.Servizio = _servizio
                            End If
                        End If
                    End If

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    If Gen.PompaElettrica Then
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    End If
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                    Dim Gen As New Archivi.clGeneratore_Biomassa(pFolderTemp, _str_Guid_CT, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaAria.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_aeraulico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(Gen, ID_GenH_selezionato_aeraulico, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
            End Select
            ' The record links the generator to its plant as the only, non-alternating generator
            ' with priority 1.
            Gen_DB.GUIDCentraleTermica = _str_Guid_CT
            Gen_DB.Priorita = 1
            Gen_DB.boolAlternato = False
            Gen_DB.writeOnDB(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Direct-emission counterpart. It can also clone a cooling twin plant and sizes the direct
    ''' branches from the generator's nominal power.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_Diretto(ByVal nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next

        If Not PanelRISC.Enabled Then Exit Sub
        If Not cmbRisc_Diretto.Enabled Then Exit Sub

        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Exit Sub

        Dim _str_Guid_CT As String = ""
        Dim _servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim _CT As New Archivi.cl_CentraleTermica
        SettaRipartizione(_CT)
        With _CT
            .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H    'Potrebbe convertirsi a M (Misto Riscaldamento/ACS)
            .Nome = cl_CentraleTermica.CreaNome_Default(pEdificio.CentraliTermiche.Count)
            .GUID_SI_H = pEdificio.SistemiImpiantistici_H(pEdificio.SistemiImpiantistici_H.Count - 1).GUID
            .bool31 = False
            _str_Guid_CT = .GUID
            _servizio = .Servizio
            pEdificio.CentraliTermiche.Add(_CT)
            ' In reversible mode with XRaff2 checked, the plant is cloned as a cooling plant with
            ' a new GUID. The two plants point to each other through GuidIbrida, both are flagged
            ' Ibrida, and the twin's GUID is stored for this unit.
            If modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked Then
                Dim _CTH As cl_CentraleTermica = CType(.Clone, Archivi.cl_CentraleTermica)
                _CTH.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                _CTH.GUID = Guid.NewGuid.ToString
                pEdificio.CentraliTermiche.Add(_CTH)
                .GuidIbrida = _CTH.GUID
                _CTH.GuidIbrida = .GUID
                .Ibrida = True
                _CTH.Ibrida = True
                guidAltraCTDir.Add(nUI, _CTH.GUID)
            End If
        End With

        ' Stays 0 for district heating or no selection, in which case the loop below writes 0 into
        ' the branch capacities.
        Dim pot_caldaia As Single
        If cmbRisc_Diretto.SelectedIndex >= 0 Then
            Dim Gen_DB As New Archivi.clGeneratore_DB(pFolderTemp)
            nGeneratore += 1
            Select Case Tipo_GENH_selezionato_diretto
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                    Dim Gen As New Archivi.clGeneratore_Gas_CombustibileFossile(pFolderTemp, _str_Guid_CT, _servizio, 2000)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------
                    Gen.MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013
                    Gen.prospetto31_GeneratoreDiRelazione = Not pEdificio.CENTRALIZZATO_ACS And _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_diretto > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Gen, ID_GenH_selezionato_diretto, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                    If Gen.Fi_gn_Pn_SempW = 0 Then Gen.Fi_gn_Pn_SempW = Gen.Fi_gn_Pn_Semp

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                    ' Nominal power read after import, later scaled by 1000 for the branches.
                    pot_caldaia = CType(Gen.Pn(False, False), Single)
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                    Dim Gen As New Archivi.clPompaDiCalore(pFolderTemp, _str_Guid_CT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_diretto > 0 Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Gen, ID_GenH_selezionato_diretto, -1000.0)
                        If _servizio <> Gen.Servizio Then   ' SOLO SE "CT.Servizio" è diverso da "Gen.Servizio"
                            If _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                Gen.Servizio = _servizio
                            End If
                        End If
                    End If

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    If Gen.PompaElettrica Then
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    End If
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                    pot_caldaia = CType(Gen.Pn(False, False), Single)

                    ' A reversible heat pump gets a fresh GUIDPDCReversibile, recorded per unit
                    ' for use outside this control.
                    If modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked Then
                        Gen_DB.boolReversibile = True
                        Gen_DB.GUIDPDCReversibile = Guid.NewGuid.ToString
                        guidRevDir.Add(nUI, Gen_DB.GUIDPDCReversibile)
                    End If
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                    Dim Gen As New Archivi.clGeneratore_Biomassa(pFolderTemp, _str_Guid_CT, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaDiretto.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_diretto > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(Gen, ID_GenH_selezionato_diretto, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    ' For biomass, Calcola runs before saving, and Pn is read afterwards.
                    Gen.Calcola(False)
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza

                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                    pot_caldaia = CType(Gen.Pn(False, False), Single)

            End Select

            ' Every active branch with conoscoDato_Fi_des set, in every zone and not only this
            ' unit's, gets Fi_des = Pn*1000. Example: Pn 12 gives 12000.
            For Each _ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                For i As Integer = 0 To _ZR.Ramificazioni_H.Count - 1
                    If _ZR.Ramificazioni_H(i).boolAttiva_2013 AndAlso _ZR.Ramificazioni_H(i).conoscoDato_Fi_des Then
                        _ZR.Ramificazioni_H(i).Fi_des = CType(pot_caldaia * 1000.0, Single)
                    End If
                Next
            Next

            Gen_DB.GUIDCentraleTermica = _str_Guid_CT
            Gen_DB.Priorita = 1
            Gen_DB.boolAlternato = False
            Gen_DB.writeOnDB(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Hydronic counterpart. It decides whether the plant also serves hot water, can add a cooling
    ''' twin, and fills missing design temperatures from the chosen emitters.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_H_HW(ByVal nUI As Integer, ByRef nGeneratore As Integer)
        On Error Resume Next

        If Not PanelRISC.Enabled Then Exit Sub
        If Not cmbRisc_Idronico.Enabled Then Exit Sub

        If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso nUI > 0 Then Exit Sub

        Dim _str_Guid_CT As String = ""
        Dim _servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim _CT As New Archivi.cl_CentraleTermica
        SettaRipartizione(_CT)
        With _CT
            ' Plant service: SoloH forces H. Otherwise HW is used only when the building has
            ' hot-water service and Combinata is set, and H in every other case.
            If SoloH Then
                .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H    'Potrebbe convertirsi a M (Misto Riscaldamento/ACS)
            Else
                If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 And Combinata Then
                    .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW    'Potrebbe convertirsi a M (Misto Riscaldamento/ACS)
                Else
                    .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H    'Potrebbe convertirsi a M (Misto Riscaldamento/ACS)
                End If
            End If

            .Nome = cl_CentraleTermica.CreaNome_Default(pEdificio.CentraliTermiche.Count)
            .GUID_SI_H = pEdificio.SistemiImpiantistici_H(pEdificio.SistemiImpiantistici_H.Count - 1).GUID
            .bool31 = False
            ' A combined plant links to this unit's W system from DizionarioGUIDW if present,
            ' otherwise to the last W system, and gives W priority.
            If Not SoloH And Combinata Then
                If DizionarioGUIDW.ContainsKey(nUI) Then
                    .GUID_SI_W = DizionarioGUIDW(nUI)
                Else
                    .GUID_SI_W = pEdificio.SistemiImpiantistici_W(pEdificio.SistemiImpiantistici_W.Count - 1).GUID
                End If

                .CombinataHW_ConPrioritaW = True
            End If
            _str_Guid_CT = .GUID
            _servizio = .Servizio
            pEdificio.CentraliTermiche.Add(_CT)
            ' In reversible mode with XRaff1 checked, a cross-linked cooling twin is created as in
            ' the direct method and stored in guidAltraCTIdro.
            If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
                Dim _CTH As cl_CentraleTermica = CType(.Clone, Archivi.cl_CentraleTermica)
                _CTH.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                _CTH.GUID = Guid.NewGuid.ToString
                pEdificio.CentraliTermiche.Add(_CTH)
                .GuidIbrida = _CTH.GUID
                _CTH.GuidIbrida = .GUID
                .Ibrida = True
                _CTH.Ibrida = True
                guidAltraCTIdro.Add(nUI, _CTH.GUID)
            End If


        End With

        ' Suggested design temperatures come from the first checked emitter in the order radiator,
        ' panel, fan coil. They stay 0 if none is checked.
        Dim sTmandata As Double
        Dim sTritorno As Double
        If chkRAD_H.Checked Then
            Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata, sTmandata, sTritorno)
        Else
            If chkPAN_H.Checked Then
                Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013, sTmandata, sTritorno)
            Else
                If chkFAN_H.Checked Then
                    Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori, sTmandata, sTritorno)
                End If
            End If
        End If

        ' GENERATORE
        If cmbRisc_Idronico.SelectedIndex >= 0 Then
            Dim Gen_DB As New Archivi.clGeneratore_DB(pFolderTemp)
            nGeneratore += 1
            Select Case Tipo_GENH_selezionato_idronico
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_CALDAIA
                    Dim Gen As New Archivi.clGeneratore_Gas_CombustibileFossile(pFolderTemp, _str_Guid_CT, _servizio, 2000)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------
                    Gen.MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013
                    Gen.prospetto31_GeneratoreDiRelazione = Not pEdificio.CENTRALIZZATO_ACS And _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_idronico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(Gen, ID_GenH_selezionato_idronico, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)

                    If Gen.Fi_gn_Pn_SempW = 0 Then Gen.Fi_gn_Pn_SempW = Gen.Fi_gn_Pn_Semp
                    ' Minimum W capacity falls back to the heating minimum, or to 30% of the
                    ' heating capacity, e.g. 24 gives 7.2.
                    If Gen.Fi_gn_Pn_SempMINW = 0 Then
                        If Gen.Fi_gn_Pn_SempMIN <> 0 Then
                            Gen.Fi_gn_Pn_SempMINW = Gen.Fi_gn_Pn_SempMIN
                        Else
                            Gen.Fi_gn_Pn_SempMINW = Gen.Fi_gn_Pn_Semp * 0.3
                        End If
                    End If

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default

                    ' Archive temperatures win. Zeros are filled from the emitters, and the mean
                    ' test temperature is their average, e.g. 70 and 60 give 65.
                    If Gen.TemperaturaMandataProgetto = 0 Then Gen.TemperaturaMandataProgetto = sTmandata
                    If Gen.TemperaturaRitornoProgetto = 0 Then Gen.TemperaturaRitornoProgetto = sTritorno
                    Gen.TemperaturaMediaProva = (Gen.TemperaturaMandataProgetto + Gen.TemperaturaRitornoProgetto) / 2.0

                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza
                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_POMPA_CALORE
                    Dim Gen As New Archivi.clPompaDiCalore(pFolderTemp, _str_Guid_CT, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_idronico > 0 Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(Gen, ID_GenH_selezionato_idronico, -1000.0)
                        If _servizio <> Gen.Servizio Then   ' SOLO SE "CT.Servizio" è diverso da "Gen.Servizio"
                            If _servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                Gen.Servizio = _servizio
                            End If
                        End If
                    End If

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default

                    If Gen.TemperaturaMandataProgetto = 0 Then Gen.TemperaturaMandataProgetto = sTmandata
                    If Gen.TemperaturaRitornoProgetto = 0 Then Gen.TemperaturaRitornoProgetto = sTritorno
                    Gen.TemperaturaMediaProva = (Gen.TemperaturaMandataProgetto + Gen.TemperaturaRitornoProgetto) / 2.0

                    ' Heat-pump sink temperatures default to the supply temperature for heating
                    ' and to 48 for hot water when the archive left them at 0.
                    If Gen.TPozzoCaldo_RISC = 0 Then Gen.TPozzoCaldo_RISC = Gen.TemperaturaMandataProgetto
                    If Gen.TPozzoCaldo_ACS = 0 Then Gen.TPozzoCaldo_ACS = 48.0

                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza

                    If Gen.PompaElettrica Then
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    Else
                        Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    End If
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore

                    ' A reversible hydronic heat pump gets a new GUIDPDCReversibile, recorded per
                    ' unit in guidRevIdro.
                    If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
                        Gen_DB.boolReversibile = True
                        Gen_DB.GUIDPDCReversibile = Guid.NewGuid.ToString
                        guidRevIdro.Add(nUI, Gen_DB.GUIDPDCReversibile)
                    End If

                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_TELERISCALDAMENTO
                    ' District heating has no archive import here. Only the plate, name, year and
                    ' XML defaults are set.
                    Dim Gen As New clTeleriscaldamento(pFolderTemp, _str_Guid_CT, _servizio)

                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)
                    Gen.AnnoManutenzione = CType(txtAnnoH.Value, Integer)
                    '----------------------

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza

                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                Case Archivi.clGeneratoreBase_XML.TIPO_GENERATORE_INDICE.TG_BIOMASSA
                    Dim Gen As New Archivi.clGeneratore_Biomassa(pFolderTemp, _str_Guid_CT, _servizio)
                    Gen.CodiceCatastoRegionaleImpiantiTermici = txtTargaIdronico.Text
                    Gen.NomeGeneratore = Gen.NomeGeneratore & "_" & nGeneratore.ToString

                    'Dati Radiazione --- da Cassare
                    Gen.AnnoInstallazione = CType(txtAnnoH.Value, Integer)

                    Gen.CaricaDaXML(Gen_DB.GUID_XML, _str_Guid_CT)

                    If ID_GenH_selezionato_idronico > 0 Then Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(Gen, ID_GenH_selezionato_idronico, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)

                    Gen.boolUtilizzaPerAPE = True   'Imposto di default
                    Gen.Locked = False
                    Gen.SalvaXML(Gen_DB.GUID_XML)   'Mantengo qui questa sequenza

                    Gen_DB.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    Gen_DB.NomeGeneratore = Gen.NomeGeneratore
                    ' For biomass these temperatures are assigned after SalvaXML.
                    If Gen.TemperaturaMandataProgetto = 0 Then Gen.TemperaturaMandataProgetto = sTmandata
                    If Gen.TemperaturaRitornoProgetto = 0 Then Gen.TemperaturaRitornoProgetto = sTritorno
                    Gen.TemperaturaMediaProva = (Gen.TemperaturaMandataProgetto + Gen.TemperaturaRitornoProgetto) / 2.0

            End Select
            Gen_DB.GUIDCentraleTermica = _str_Guid_CT
            Gen_DB.Priorita = 1
            Gen_DB.boolAlternato = False
            Gen_DB.writeOnDB(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Entry point that writes the heating setup into the building. It does nothing when heating is
    ''' excluded. SalvaImpostazioni runs first because the zone snapshots it takes drive every
    ''' active flag.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        If chkEscludiH.Checked Then Exit Sub

        SalvaImpostazioni()

        ' DoEvents lets the UI repaint during a possibly long run.
        Application.DoEvents()

        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO._05_Per_TipoEdificio, pEdificio, "", False, False, False)
        End If

        Dim nGen As Integer = 0

        ' For each unit, the order system-then-generation matters because each generation step
        ' links to the last system added. The three kinds run in a fixed order and share the
        ' generator counter.
        For nUI As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If Registra_SI_Ramificazioni_H_Idro(nUI) Then Registra_GENERAZIONE_H_HW(nUI, nGen)
            If Registra_SI_Ramificazioni_H_Aereaulica(nUI) Then Registra_GENERAZIONE_H_Aeraulico(nUI, nGen)
            If Registra_SI_Ramificazioni_H_Diretta(nUI) Then Registra_GENERAZIONE_H_Diretto(nUI, nGen)
            Application.DoEvents()
        Next

        ' Branches were only added in memory. Each zone persists its own branches here.
        For Each ZRisc As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ZRisc.Salva_Ramificazioni_2013()
        Next

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Filters the catalog to strings "ID|Text|SistemaGenerazione|Utilizzo". It matches fluid
    ''' exactly, then service, then generation system.
    ''' </summary>
    Private Function CaricaGeneratori(ByVal fluido As Archivi.Elementi.Generatore.E_FLUIDO, ByVal servizio As servizioBase, ByVal tipoGen As qualeGeneratore) As List(Of String)

        On Error Resume Next
        Dim elencoGeneratori As New List(Of String)
        For i As Integer = 0 To Generatori.Count - 1

            If Generatori(i).Fluido <> fluido Then Continue For

            ' H accepts heating, hot water, heating+cooling and heating+hot water. C accepts
            ' cooling, heating+cooling and heating+hot water. HC accepts only heating+cooling and
            ' heating+hot water.
            Select Case servizio
                Case servizioBase.H
                    If Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.ACS AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS Then

                        Continue For

                    End If
                Case servizioBase.C
                    If Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS Then

                        Continue For

                    End If
                Case servizioBase.HC
                    If Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso
                 Generatori(i).Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS Then

                        Continue For

                    End If
            End Select

            Select Case tipoGen
                Case qualeGeneratore.PDC
                    If Generatori(i).SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then
                        Continue For
                    End If
                Case qualeGeneratore.Biomassa
                    If Generatori(i).SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA Then
                        Continue For
                    End If
            End Select

            ' Enum values are written as integers so the AggiornaGeneratori_* methods can parse
            ' them back with CType.
            elencoGeneratori.Add(Generatori(i).Id.ToString & "|" & Generatori(i).Text & "|" & CInt(Generatori(i).SistemaGenerazione).ToString & "|" & CInt(Generatori(i).Utilizzo).ToString)

        Next

        Return elencoGeneratori

    End Function


    ''' <summary>
    ''' Copies apportioning onto a plant. The type is always heating thousandths, with the value
    ''' from txtMillesimi, which New_Load sets to 1000.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As Archivi.cl_CentraleTermica)
        On Error Resume Next

        CT.RipartisciImpianto = chkRipartisci.Checked

        CT.TipoRipartizioneImpianto = clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_millesimi_riscaldamento
        CT.ValoreRipartizioneImpianto = CType(txtMillesimi.Value, Double)
    End Sub

    ''' <summary>
    ''' Restores the wizard choices from the pipe-separated file written by SalvaImpostazioni. SoloH
    ''' selects which of the two files is used. A missing file leaves the defaults, and a short or
    ''' malformed line fails field by field under On Error Resume Next.
    ''' </summary>
    Private Sub CaricaImpostazioni()

        On Error Resume Next

        Dim pathFiledImpostazioni As String

        If SoloH Then
            pathFiledImpostazioni = IO.Path.Combine(ClGlobal.folderTemp, "wizard_h1.txt")
        Else
            pathFiledImpostazioni = IO.Path.Combine(ClGlobal.folderTemp, "wizard_h2.txt")
        End If


        If Not IO.File.Exists(pathFiledImpostazioni) Then Exit Sub

        Dim line As String = IO.File.ReadAllText(pathFiledImpostazioni)

        Dim elementsLine() As String = line.Split("|")


        ' The cooling boxes are restored before the emitter boxes. Checking a fireplace or
        ' radiator then clears its cooling box as the live form would, and the XRaff handlers
        ' refilter the combos before the combo texts are set.
        chkUtilizzaXRaff1.Checked = CType(elementsLine(16), Boolean)
        chkUtilizzaXRaff2.Checked = CType(elementsLine(17), Boolean)

        chkDiretto.Checked = CType(elementsLine(0), Boolean)
        chkSPLIT_H.Checked = CType(elementsLine(1), Boolean)
        chkCAM_H.Checked = CType(elementsLine(2), Boolean)
        chkAria.Checked = CType(elementsLine(3), Boolean)
        chkARIA_H.Checked = CType(elementsLine(4), Boolean)
        chkIdronico.Checked = CType(elementsLine(5), Boolean)
        chkRAD_H.Checked = CType(elementsLine(6), Boolean)
        chkPAN_H.Checked = CType(elementsLine(7), Boolean)
        chkFAN_H.Checked = CType(elementsLine(8), Boolean)

        ' Combo choices are restored by display text, so a saved generator whose name no longer
        ' matches a catalog item keeps the current selection.
        cmbRisc_Aria.Text = elementsLine(9)
        cmbRisc_Diretto.Text = elementsLine(10)
        cmbRisc_Idronico.Text = elementsLine(11)

        CtrElencoZoneIdronico.Valori = elementsLine(12)
        CtrElencoZoneDiretto.Valori = elementsLine(13)
        CtrElencoZoneAriaCanalizzata.Valori = elementsLine(14)
        txtAnnoH.Value = elementsLine(15)

    End Sub

    ''' <summary>
    ''' Writes 18 fields, each followed by "|", so a split on reading yields 19 parts, the last
    ''' empty. Booleans are written as "True"/"False" for CType to read back. It also takes the
    ''' active-zone snapshots and always returns True.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean
        On Error Resume Next


        Dim pathFiledImpostazioni As String

        Dim line As New System.Text.StringBuilder

        If SoloH Then
            pathFiledImpostazioni = IO.Path.Combine(ClGlobal.folderTemp, "wizard_h1.txt")
        Else
            pathFiledImpostazioni = IO.Path.Combine(ClGlobal.folderTemp, "wizard_h2.txt")
        End If

        line.Append(chkDiretto.Checked).Append("|")
        line.Append(chkSPLIT_H.Checked).Append("|")
        line.Append(chkCAM_H.Checked).Append("|")
        line.Append(chkAria.Checked).Append("|")
        line.Append(chkARIA_H.Checked).Append("|")
        line.Append(chkIdronico.Checked).Append("|")
        line.Append(chkRAD_H.Checked).Append("|")
        line.Append(chkPAN_H.Checked).Append("|")
        line.Append(chkFAN_H.Checked).Append("|")

        line.Append(cmbRisc_Aria.Text).Append("|")
        line.Append(cmbRisc_Diretto.Text).Append("|")
        line.Append(cmbRisc_Idronico.Text).Append("|")


        line.Append(CtrElencoZoneIdronico.Valori).Append("|")
        line.Append(CtrElencoZoneDiretto.Valori).Append("|")
        line.Append(CtrElencoZoneAriaCanalizzata.Valori).Append("|")
        ' The year is saved as text and restored into Value by CaricaImpostazioni.
        line.Append(txtAnnoH.Text).Append("|")
        line.Append(chkUtilizzaXRaff1.Checked).Append("|")
        line.Append(chkUtilizzaXRaff2.Checked).Append("|")


        IO.File.WriteAllText(pathFiledImpostazioni, line.ToString)

        ' The only place the active-zone lists are assigned. Registra depends on this call having
        ' run.
        ZoneAttive_aria = CtrElencoZoneAriaCanalizzata.Attive
        ZoneAttive_diretto = CtrElencoZoneDiretto.Attive
        ZoneAttive_idronico = CtrElencoZoneIdronico.Attive

        Return True

    End Function

    ''' <summary>
    ''' Validation for the wizard. It passes when heating is excluded or no distribution kind is
    ''' checked, and fails when a checked kind has no emitter, e.g. direct checked with neither
    ''' fireplace nor split.
    ''' </summary>
    Public Function Controlla() As Boolean
        If chkEscludiH.Checked Then Return True 'Ok
        If chkAria.Checked = False And chkDiretto.Checked = False And chkIdronico.Checked = False Then Return True 'Ok

        Dim boolok As Boolean = True
        If chkIdronico.Checked Then If chkFAN_H.Checked = False And chkPAN_H.Checked = False And chkRAD_H.Checked = False Then boolok = False
        If chkDiretto.Checked Then If chkCAM_H.Checked = False And chkSPLIT_H.Checked = False Then boolok = False
        If chkAria.Checked Then If chkARIA_H.Checked = False Then boolok = False
        Return boolok
    End Function

    Public Sub New()

        InitializeComponent()

        ' Both text boxes are set up as numeric inputs through the helper library.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtAnnoH, 2100, 0, 1870)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtMillesimi, 1000.0, 2, 0.0)

        tipImpianto.SetMsgTip(Strumenti.Programma.File_Tooltip, "000152_WIZARD_ClimatizzazioneImpiantoRiscEsistente", Strumenti.Programma.Folder_ImmaginiHelp)

    End Sub

    ''' <summary>
    ''' Binds the control to a project and building and prepares the form. The order is: load the
    ''' catalog, apply project flags, detect centralized ducted ventilation, load zone lists,
    ''' restore saved choices, then set visibility and a default emitter.
    ''' </summary>
    Public Sub New_Load(ByVal _ProgettoCorrente As clProgetto, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal SkipControllo As Boolean)

        On Error Resume Next

        pProgettoCorrente = _ProgettoCorrente
        pEdificio = _Edificio

        pFolderTemp = _FolderTemp

        ' Hydronic emission starts checked unless only heating is being configured.
        chkIdronico.Checked = Not SoloH

        ' The catalog loads here before CaricaImpostazioni so that restored combo texts can match
        ' items.
        AggiornaGeneratori(False)

        PanelRISC.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        chkEscludiH.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013

        ' Defaults to the current year. The year is shown only for Lombardy projects.
        txtAnnoH.Value = Now.Year
        lblAnnoH.Visible = pProgettoCorrente.IsLombardia
        txtAnnoH.Visible = pProgettoCorrente.IsLombardia

        ' Apportioning is available only for centralized heating and starts off with 1000
        ' thousandths.
        chkRipartisci.Enabled = pEdificio.CENTRALIZZATO_Riscaldamento
        chkRipartisci.Checked = False
        txtMillesimi.Value = 1000

        On Error Resume Next

        PanelAriaCanalizzata.Enabled = False
        Dim boolCanalizzate As Boolean

        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

            ' scorre zone
            For n As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone

                Dim Zona As New Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)

                Zona.readFromDB(Nothing, CType(pProgettoCorrente.IstanzaProprieta.gb_Zone(n).id, Integer), True, False)

                For Each Locale As Archivi.Edificio.clLocale_11300 In Zona.collLocali
                    Dim vs As Archivi.Edificio.clLocale_Ventilazione_Servizio = Locale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.NON_SPECIFICATO)
                    ' Any room with mechanical ventilation of the unspecified service that is
                    ' ducted and centralized enables the ducted-air section.
                    If vs.boolVentilazioneMeccanica Then
                        If vs.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.CanalizzataCentralizzata Then
                            PanelAriaCanalizzata.Enabled = True
                            boolCanalizzate = True
                        End If
                    End If


                    vs = Locale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.TermoventClimatizzazione)
                    If vs.boolVentilazioneMeccanica Then

                        If vs.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.CanalizzataCentralizzata Then

                        End If
                    End If

                Next

                Zona = Nothing

            Next

        End If

        ' The ducted-air option is enabled, checked and shown only when such ventilation was
        ' found.
        chkAria.Enabled = PanelAriaCanalizzata.Enabled
        chkAria.Checked = PanelAriaCanalizzata.Enabled
        PanelAriaCanalizzata.Visible = boolCanalizzate
        chkAria.Visible = boolCanalizzate

        ' Zone lists must be loaded before CaricaImpostazioni restores their Valori.
        CtrElencoZoneIdronico.New_Load()
        CtrElencoZoneDiretto.New_Load()
        CtrElencoZoneAriaCanalizzata.New_Load()

        CtrElencoZoneIdronico.Enabled = PanelIdronico.Enabled
        CtrElencoZoneDiretto.Enabled = PanelDiretto.Enabled
        CtrElencoZoneAriaCanalizzata.Enabled = PanelAriaCanalizzata.Enabled

        ' In heating-only mode heating cannot be excluded.
        If SoloH Then
            chkEscludiH.Enabled = False
            chkEscludiH.Checked = False
        End If

        chkUtilizzaXRaff1.Visible = modalitàPDCRev
        chkUtilizzaXRaff2.Visible = modalitàPDCRev

        ' Saved settings override the defaults set above.
        CaricaImpostazioni()

        ' Each zone list is shown when there are several zones or units, or when nothing is ticked
        ' so the user can fix it. The ducted list also requires ducted ventilation.
        CtrElencoZoneIdronico.Visible = (pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or pEdificio.UnitàImmobiliari.Count > 1) Or CtrElencoZoneIdronico.Attive.Count = 0
        CtrElencoZoneDiretto.Visible = (pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or pEdificio.UnitàImmobiliari.Count > 1) Or CtrElencoZoneDiretto.Attive.Count = 0
        CtrElencoZoneAriaCanalizzata.Visible = (boolCanalizzate AndAlso (pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or pEdificio.UnitàImmobiliari.Count > 1)) Or CtrElencoZoneAriaCanalizzata.Attive.Count = 0

        ' Unless asked to skip, at least one hydronic emitter is guaranteed by checking radiators.
        If Not SkipControllo Then
            If Not chkRAD_H.Checked AndAlso Not chkPAN_H.Checked AndAlso Not chkFAN_H.Checked Then
                chkRAD_H.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' In reversible mode the hydronic catalog filter switches between H and HC with this box.
    ''' </summary>
    Private Sub chkUtilizzaXRaff1_CheckedChanged(sender As Object, e As EventArgs) Handles chkUtilizzaXRaff1.CheckedChanged

        On Error Resume Next

        If modalitàPDCRev Then
            AggiornaGeneratori_Idro()
        End If

    End Sub

    ''' <summary>
    ''' In reversible mode the direct catalog filter switches between H and HC with this box.
    ''' </summary>
    Private Sub chkUtilizzaXRaff2_CheckedChanged(sender As Object, e As EventArgs) Handles chkUtilizzaXRaff2.CheckedChanged

        On Error Resume Next

        If modalitàPDCRev Then
            AggiornaGeneratori_Aria_Dir()
        End If

    End Sub

    ''' <summary>
    ''' Returns the archive ID behind the current hydronic item. With no selection the lookup
    ''' raises, the Return is skipped and the function yields 0.
    ''' </summary>
    Public Function dammiIDIdro() As Integer
        On Error Resume Next

        Return lista_ID_genH_idronico(cmbRisc_Idronico.SelectedIndex)

    End Function

    ''' <summary>
    ''' Same as dammiIDIdro for the direct combo: 0 when nothing is selected.
    ''' </summary>
    Public Function dammiIDDir() As Integer
        On Error Resume Next

        Return lista_ID_genH_diretto(cmbRisc_Diretto.SelectedIndex)

    End Function

End Class
