' Fills three generator drop-downs (hydronic, direct and ducted air) from a generator collection
' loaded from the database, and keeps a selected ID, name and type per channel in step with each
' combo. AggiornaGeneratori loads Generatori when forced or absent, then each AggiornaGeneratori_*
' method turns the "id|name|type|…" strings from CaricaGeneratori into parallel lists whose
' positions match the combo items. The SelectedIndexChanged handlers read those lists by combo
' index, and the selection buttons open a generator dialog, reload the collection when the chosen
' ID is not listed, then select the matching entry. The Presetta* methods choose which heating
' panel is shown and set pIndice/pIndiceMax, while the check-box handlers keep emitter choices
' mutually consistent.
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports Termolog.Computi

Partial Public Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl

    ' Proprietà da valorizzare dall'esterno per l'inizializzazione
    Public Property DizionarioGUIDW As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so it is only ever assigned
    ''' at run time; AggiornaGeneratori and the selection buttons replace it with a fresh
    ''' collection.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As clCollezioneGeneratori
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As Edificio.clCollezione_ZoneRiscaldate

    ' Calcolo FieDes
    Private ReadOnly Property CalcolaFieDes(idZona As Integer) As Double
        Get
            ' The cache dictionary is created lazily on first use, keyed by zone id.
            If FieDesRadiatore Is Nothing Then FieDesRadiatore = New Dictionary(Of Integer, Double)
            ' Only the first request for a zone runs the calculation with the global building,
            ' project and temp folder; later requests for the same zone return the stored value
            ' without recomputing.
            If Not FieDesRadiatore.ContainsKey(idZona) Then
                Dim fieDes = ctrZONA_Emissione_2013.CalcolaFieDes(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, idZona)
                FieDesRadiatore.Add(idZona, fieDes)
            End If
            Return FieDesRadiatore.Item(idZona)
        End Get
    End Property

    ''' <summary>
    ''' True only when the hydronic box is checked and the distribution combo has an entry past the
    ''' first; index 0 or -1 gives False.
    ''' </summary>
    Public ReadOnly Property hoAnalitico As Boolean
        Get
            If chkIdronico.Checked And Me.cmbDistribuzioneIdro.SelectedIndex > 0 Then Return True Else Return False
        End Get
    End Property

    ''' <summary>
    ''' Draws a one-pixel silver line along the bottom edge; Height - 1 keeps the line inside the
    ''' panel's client area.
    ''' </summary>
    Private Sub PanelTitolo_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTitolo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTitolo.Height - 1, PanelTitolo.Width, PanelTitolo.Height - 1)
    End Sub

    Private Sub cmbRisc_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbRisc_Idronico.SelectedIndexChanged
        On Error Resume Next
        ' SelectedIndex is -1 while the combo is empty or cleared, and indexing the lists with it
        ' would fail.
        If Me.cmbRisc_Idronico.SelectedIndex < 0 Then Exit Sub

        ' The four lists are filled by AggiornaGeneratori_Idro in the same order as the combo
        ' items, so the combo index addresses the same generator in each of them.
        ID_GenH_selezionato_idronico = lista_ID_genH_idronico(Me.cmbRisc_Idronico.SelectedIndex)
        nome_GenH_selezionato_idronico = cmbRisc_Idronico.Text
        Tipo_GENH_selezionato_idronico = lista_tipo_GENH_idronico(Me.cmbRisc_Idronico.SelectedIndex)
        servizio_GENH_selezionato_idronico = lista_servizio_GENH_idronico(Me.cmbRisc_Idronico.SelectedIndex)

    End Sub

    Private Sub cmbRisc_Diretto_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbRisc_Diretto.SelectedIndexChanged
        On Error Resume Next

        ' Uses the lists filled by AggiornaGeneratori_Aria_Dir, which carry ID and type but no
        ' service value.
        ID_GenH_selezionato_diretto = lista_ID_genH_diretto(Me.cmbRisc_Diretto.SelectedIndex)
        nome_GenH_selezionato_diretto = cmbRisc_Diretto.Text
        Tipo_GENH_selezionato_diretto = lista_tipo_GENH_diretto(Me.cmbRisc_Diretto.SelectedIndex)

    End Sub

    Private Sub cmbRisc_Aria_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbRisc_Aria.SelectedIndexChanged
        On Error Resume Next

        ' Uses the lists filled by AggiornaGeneratori_Aria_Aer.
        ID_GenH_selezionato_aeraulico = lista_ID_genH_aria(Me.cmbRisc_Aria.SelectedIndex)
        nome_GenH_selezionato_aeraulico = cmbRisc_Aria.Text
        Tipo_GENH_selezionato_aeraulico = lista_tipo_GENH_aeraulico(Me.cmbRisc_Aria.SelectedIndex)

    End Sub

    ''' <summary>
    ''' One handler serves all six emitter boxes: it updates the box's image, then applies
    ''' exclusivity rules unless the change came from this handler itself.
    ''' </summary>
    Private Sub chk_H_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkARIA_H.CheckedChanged, chkCAM_H.CheckedChanged, chkSPLIT_H.CheckedChanged, chkRAD_H.CheckedChanged, chkPAN_H.CheckedChanged, chkFAN_H.CheckedChanged
        On Error Resume Next

        If sender Is chkARIA_H Then
            chkARIA_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.centrale_aria, My.Resources.centrale_aria)
        End If

        If sender Is chkCAM_H Then
            chkCAM_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.camino_, My.Resources.camino_)
            ' The second "use for cooling" option is offered only in reversible heat-pump mode and
            ' while chkCAM_H is unchecked; checking chkCAM_H also clears it.
            chkUtilizzaXRaff2.Visible = Not CType(sender, CheckBox).Checked AndAlso modalitàPDCRev
            If CType(sender, CheckBox).Checked Then chkUtilizzaXRaff2.Checked = False
        End If

        If sender Is chkFAN_H Then
            chkFAN_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.fancoil_, My.Resources.fancoil_)
        End If

        If sender Is chkPAN_H Then
            chkPAN_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.pannelli_, My.Resources.pannelli_)
        End If

        If sender Is chkRAD_H Then
            chkRAD_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.radiatori_, My.Resources.radiatori_)
            ' Same rule for the first "use for cooling" option, tied to chkRAD_H.
            chkUtilizzaXRaff1.Enabled = Not CType(sender, CheckBox).Checked AndAlso modalitàPDCRev
            If CType(sender, CheckBox).Checked Then chkUtilizzaXRaff1.Checked = False
        End If

        If sender Is chkSPLIT_H Then
            chkSPLIT_H.Image = IIf(CType(sender, CheckBox).Checked, My.Resources.split, My.Resources.split)
        End If

        ' Tag "A" marks a box this handler is unchecking; the nested CheckedChanged it raises
        ' stops here, after the image update, so the rules below do not run twice. Tag must be
        ' empty or Nothing otherwise.
        If sender.tag <> "" Then Exit Sub

        ' At most two of radiators, panels and fan coils may be on. Checking the third drops one:
        ' from chkRAD_H it unchecks chkRAD_H itself, from chkPAN_H it unchecks chkFAN_H, from
        ' chkFAN_H it unchecks chkPAN_H. Example: RAD and PAN on, user checks FAN, PAN is cleared,
        ' leaving RAD and FAN.
        If chkRAD_H.Checked And chkPAN_H.Checked And chkFAN_H.Checked Then
            If sender Is chkRAD_H Then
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

        ' chkCAM_H and chkSPLIT_H exclude each other, and the box just checked wins.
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

        ' The direct-generator list is filtered by these two boxes (Biomassa or PDC), so it is
        ' rebuilt when either changes.
        If sender Is chkCAM_H Or sender Is chkSPLIT_H Then AggiornaGeneratori_Aria()

        ' Runs after the rules above, so the second cooling option ends up enabled only with
        ' chkSPLIT_H on, and cleared whenever it is off.
        chkUtilizzaXRaff2.Enabled = chkSPLIT_H.Checked
        If Not chkSPLIT_H.Checked Then chkUtilizzaXRaff2.Checked = False

        ' The cooling step title is flagged as not allowed while chkCAM_H is checked.
        Label10.Text = "3. Raffrescamento" & IIf(chkCAM_H.Checked, " (non permesso)", "")
    End Sub

    Private Sub PanelRISC_EnabledChanged(sender As Object, e As System.EventArgs) Handles PanelHAria.EnabledChanged
        ' The year box follows the enabled state of the ducted-air panel.
        Me.txtAnnoH.Enabled = PanelHAria.Enabled
    End Sub

    Private Sub chkDiretto_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkDiretto.CheckedChanged
        ' Unchecking the direct channel clears its emitter boxes, which runs chk_H_CheckedChanged
        ' for each of them.
        Me.PanelDiretto.Enabled = chkDiretto.Checked
        If Not chkDiretto.Checked Then
            chkCAM_H.Checked = False
            chkSPLIT_H.Checked = False
        End If
    End Sub

    Private Sub chkIdronico_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkIdronico.CheckedChanged
        ' Unchecking the hydronic channel clears all three hydronic emitter boxes in the same way.
        Me.PanelIdronico.Enabled = chkIdronico.Checked
        If Not chkIdronico.Checked Then
            chkPAN_H.Checked = False
            chkRAD_H.Checked = False
            chkFAN_H.Checked = False
        End If
    End Sub

    Private Sub chkAria_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAria.CheckedChanged
        ' chkARIA_H always mirrors chkAria.
        Me.PanelAriaCanalizzata.Enabled = chkAria.Checked
        If Not chkAria.Checked Then
            Me.chkARIA_H.Checked = False
        Else
            Me.chkARIA_H.Checked = True
        End If
    End Sub

    ' Selezione generatori
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles btnSelGenIdro.Click
        ' Opens the generator dialog filtered to water-side generators.
        On Error Resume Next

        Dim nuovafrm As New ArchiviUI.frmGeneratoriNew(True, 0, Generatore.E_FLUIDO.acqua, False, False, Nothing, False)

        nuovafrm.StoSelezionandoGeneratore = True

        ' In reversible heat-pump mode with the first cooling option ticked, only reversible
        ' generators are offered; otherwise only heating generators are.
        If modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked Then
            nuovafrm.SoloRiscaldamento = False
            nuovafrm.SoloReversibili = True
        Else
            nuovafrm.SoloRiscaldamento = True
            nuovafrm.SoloReversibili = False
        End If

        nuovafrm.ShowDialog()
        ' An idSelezione of 0 means the dialog closed without a choice, and nothing changes.
        If nuovafrm.idSelezione <> 0 Then
            ''' se il generatore selezionato non è tra quelli nella tendina
            If Not lista_ID_genH_idronico.Contains(nuovafrm.idSelezione) Then
                ' The chosen generator is not in the drop-down, which may hold only favourites, so
                ' the collection is reloaded from the database and the hydronic combo is rebuilt
                ' before searching it.
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGeneratori_Idro()
            End If

            ' Setting SelectedIndex runs cmbRisc_SelectedIndexChanged, which fills the selected
            ' fields from the lists; the lines after it set ID and name again from the dialog.
            For i = 0 To lista_ID_genH_idronico.Count - 1
                If lista_ID_genH_idronico(i) = nuovafrm.idSelezione Then
                    Me.cmbRisc_Idronico.SelectedIndex = i
                    Exit For
                End If
            Next

            ID_GenH_selezionato_idronico = nuovafrm.idSelezione
            nome_GenH_selezionato_idronico = cmbRisc_Idronico.Text
            ' Maps the dialog's type code to the local type index: 1→0, 2→1, 5→2, 4→3, 3→4.
            ' Example: a dialog type of 5 stores 2. Any other code leaves the previous type in
            ' place.
            Select Case nuovafrm.TipoSelezionato
                Case 1
                    Tipo_GENH_selezionato_idronico = 0
                Case 2
                    Tipo_GENH_selezionato_idronico = 1
                Case 5
                    Tipo_GENH_selezionato_idronico = 2
                Case 4
                    Tipo_GENH_selezionato_idronico = 3
                Case 3
                    Tipo_GENH_selezionato_idronico = 4
                Case Else
            End Select

        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        nuovafrm.Dispose()

    End Sub
    ''' <summary>
    ''' Same flow as the hydronic button, for ducted-air generators. Only heating generators are
    ''' offered, and only the ducted-air combo is rebuilt.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        On Error Resume Next

        Dim nuovafrm As New ArchiviUI.frmGeneratoriNew(True, 0, Generatore.E_FLUIDO.aria, False, False, Nothing, False)

        nuovafrm.StoSelezionandoGeneratore = True
        nuovafrm.SoloRiscaldamento = True

        nuovafrm.ShowDialog()
        If nuovafrm.idSelezione <> 0 Then
            ''' se il generatore selezionato non è tra quelli nella tendina
            If Not lista_ID_genH_aria.Contains(nuovafrm.idSelezione) Then
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGeneratori_Aria_Aer()
            End If

            For i = 0 To lista_ID_genH_aria.Count - 1
                If lista_ID_genH_aria(i) = nuovafrm.idSelezione Then
                    Me.cmbRisc_Aria.SelectedIndex = i
                    Exit For
                End If
            Next

            ID_GenH_selezionato_aeraulico = nuovafrm.idSelezione
            nome_GenH_selezionato_aeraulico = cmbRisc_Aria.Text
            ' Uses the same type-code mapping as the hydronic button: 1→0, 2→1, 5→2, 4→3, 3→4.
            Select Case nuovafrm.TipoSelezionato
                Case 1
                    Tipo_GENH_selezionato_aeraulico = 0
                Case 2
                    Tipo_GENH_selezionato_aeraulico = 1
                Case 5
                    Tipo_GENH_selezionato_aeraulico = 2
                Case 4
                    Tipo_GENH_selezionato_aeraulico = 3
                Case 3
                    Tipo_GENH_selezionato_aeraulico = 4
                Case Else
            End Select

        End If
        nuovafrm.Dispose()

    End Sub
    ''' <summary>
    ''' Same flow for direct generators. The second constructor argument is 4 when chkCAM_H is
    ''' checked and 2 otherwise, and the reversible filter follows the second cooling option.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles btnSelGenDir.Click
        On Error Resume Next

        Dim nuovafrm As New ArchiviUI.frmGeneratoriNew(True, IIf(chkCAM_H.Checked, 4, 2), Generatore.E_FLUIDO.aria, False, False, Nothing, False)

        nuovafrm.StoSelezionandoGeneratore = True

        If modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked Then
            nuovafrm.SoloRiscaldamento = False
            nuovafrm.SoloReversibili = True
        Else
            nuovafrm.SoloRiscaldamento = True
            nuovafrm.SoloReversibili = False
        End If

        nuovafrm.ShowDialog()
        If nuovafrm.idSelezione <> 0 Then
            ''' se il generatore selezionato non è tra quelli nella tendina
            If Not lista_ID_genH_diretto.Contains(nuovafrm.idSelezione) Then
                Generatori = New clCollezioneGeneratori()
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
                AggiornaGeneratori_Aria_Dir()
            End If

            For i = 0 To lista_ID_genH_diretto.Count - 1
                If lista_ID_genH_diretto(i) = nuovafrm.idSelezione Then
                    Me.cmbRisc_Diretto.SelectedIndex = i
                    Exit For
                End If
            Next

            ID_GenH_selezionato_diretto = nuovafrm.idSelezione
            nome_GenH_selezionato_diretto = cmbRisc_Diretto.Text
            Select Case nuovafrm.TipoSelezionato
                Case 1
                    Tipo_GENH_selezionato_diretto = 0
                Case 2
                    Tipo_GENH_selezionato_diretto = 1
                Case 5
                    Tipo_GENH_selezionato_diretto = 2
                Case 4
                    Tipo_GENH_selezionato_diretto = 3
                Case 3
                    Tipo_GENH_selezionato_diretto = 4
                Case Else
            End Select

        End If
        nuovafrm.Dispose()

    End Sub

    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        ' The thousandths label and box are shown only while splitting is requested.
        Me.Label6.Visible = chkRipartisci.Checked
        Me.txtMillesimi.Visible = chkRipartisci.Checked
    End Sub


    ' Setup
    Public Sub PresettaIdro(anchearia As Boolean)

        ' Sets up the wizard for water heating. pIndice starts at 0, and pIndiceMax is 2 when
        ' ducted air is also used, else 1.
        Me.Label9.Text = My.Resources.Riscaldamento + " ad acqua"
        Me.Label5.Text = "6. Ripartizione dell'impianto"

        Me.pIndice = 0
        Me.pIndiceMax = IIf(anchearia, 2, 1)

        ' Setting these boxes runs their CheckedChanged handlers, which enable panels and clear
        ' emitters of unchecked channels.
        Me.chkIdronico.Checked = True
        Me.chkDiretto.Checked = False
        Me.chkAria.Checked = anchearia

        Me.PanelHIdronico.Visible = True
        Me.PanelHDiretto.Visible = False
        Me.PanelHAria.Visible = False

    End Sub
    Public Sub PresettaDiretto()

        ' Sets up the wizard for direct heating, with pIndice 1 and pIndiceMax 2.
        Me.Label9.Text = My.Resources.Riscaldamento + " diretto"
        Me.Label5.Text = "4. Ripartizione dell'impianto"

        Me.pIndice = 1
        Me.pIndiceMax = 2

        Me.chkIdronico.Checked = False
        Me.chkDiretto.Checked = True
        Me.chkAria.Checked = False

        Me.PanelHIdronico.Visible = False
        Me.PanelHDiretto.Visible = True
        Me.PanelHAria.Visible = False

    End Sub
    Public Sub PresettaAria(ancheidro As Boolean)

        ' Sets up the wizard for ducted-air heating. With hydronic too, pIndice is 0 and
        ' pIndiceMax 2; alone, pIndice is 2 and pIndiceMax 1.
        Me.Label9.Text = My.Resources.Riscaldamento + " ad aria canalizzata"
        Me.Label5.Text = "4. Ripartizione dell'impianto"

        Me.pIndice = IIf(ancheidro, 0, 2)
        Me.pIndiceMax = IIf(ancheidro, 2, 1)

        Me.chkIdronico.Checked = ancheidro
        Me.chkDiretto.Checked = False
        Me.chkAria.Checked = True

        Me.PanelHIdronico.Visible = False
        Me.PanelHDiretto.Visible = False
        Me.PanelHAria.Visible = True

        ' In the mixed case only fan coils are preset, so the two-of-three rule in
        ' chk_H_CheckedChanged is not triggered.
        If ancheidro Then
            Me.chkFAN_H.Checked = True
            Me.chkRAD_H.Checked = False
            Me.chkPAN_H.Checked = False
        End If

        Misto = ancheidro

    End Sub
    Public Sub AggiornaGeneratori(forza As Boolean)

        ' Errors are swallowed, so a failed load still runs the combo rebuilds and tooltips below.
        On Error Resume Next

        ' Reloads only when forced or when no collection exists yet; otherwise the existing
        ' collection is reused and only the combos are rebuilt.
        If forza OrElse Generatori Is Nothing Then
            Me.Generatori = New clCollezioneGeneratori()
            Me.Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti())
        End If

        Me.AggiornaGeneratori_Idro()
        Me.AggiornaGeneratori_Aria()

        ' Tooltips show each combo's item count formatted with N0, e.g. 1234 becomes "1,234" under
        ' an English culture. The direct and air combos share one resource string.
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Idronico, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl0, cmbRisc_Idronico.Items.Count.ToString("N0")))
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Diretto, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRisc_Diretto.Items.Count.ToString("N0")))
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Aria, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRisc_Aria.Items.Count.ToString("N0")))

    End Sub
    Private Sub AggiornaGeneratori_Idro()
        On Error Resume Next

        ' The parallel lists are emptied together with the combo so their positions stay aligned
        ' with the items added below.
        Me.lista_ID_genH_idronico.Clear()
        Me.lista_tipo_GENH_idronico.Clear()
        Me.lista_servizio_GENH_idronico.Clear()
        Dim Lista_GENH_disp As List(Of String)
        Dim lista_nomi_genH As New List(Of String)

        ' BeginUpdate/EndUpdate suspend repainting while the items are replaced.
        Me.cmbRisc_Idronico.BeginUpdate()
        Me.cmbRisc_Idronico.Items.Clear()

        '' CARICA GENERATORI IDRONICI
        Lista_GENH_disp = CaricaGeneratori(Generatore.E_FLUIDO.acqua,
                                           IIf(modalitàPDCRev AndAlso chkUtilizzaXRaff1.Checked, servizioBase.HC, servizioBase.H),
                                           qualeGeneratore.Qualsiasi)

        ' Each entry is split on "|": field 0 is the ID, 1 the display name, 2 the type, 3 the
        ' service. Example: "7|Name|2|1" adds 7, "Name", 2 and 1 at the same list position.
        For i = 0 To Lista_GENH_disp.Count - 1
            lista_nomi_genH.Add(Lista_GENH_disp(i).Split("|")(1))
            lista_ID_genH_idronico.Add(Lista_GENH_disp(i).Split("|")(0))
            lista_tipo_GENH_idronico.Add(Lista_GENH_disp(i).Split("|")(2))
            lista_servizio_GENH_idronico.Add(Lista_GENH_disp(i).Split("|")(3))
        Next

        ' When nothing matches, the combo stays empty and the selected fields keep their previous
        ' values.
        If lista_nomi_genH.Count > 0 Then
            ' Selecting item 0 runs the SelectedIndexChanged handler, which copies the first
            ' generator into the selected fields.
            Me.cmbRisc_Idronico.Items.AddRange(lista_nomi_genH.ToArray)
            '' non so perchè ma l'index changed non scatta in automatico, usando lo scoppiato simpleBinder
            If cmbRisc_Idronico.Items.Count > 0 Then Me.cmbRisc_Idronico.SelectedIndex = 0
        End If

        Me.cmbRisc_Idronico.EndUpdate()
    End Sub
    ''' <summary>
    ''' Rebuilds the direct list first, then the ducted-air list.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria()
        ' Aggiorna generatori ad aria
        AggiornaGeneratori_Aria_Dir()

        AggiornaGeneratori_Aria_Aer()
    End Sub
    Private Sub AggiornaGeneratori_Aria_Dir()
        On Error Resume Next

        Me.lista_ID_genH_diretto.Clear()
        Me.lista_tipo_GENH_diretto.Clear()
        Dim Lista_GENH_disp As List(Of String)
        Dim lista_nomi_genH As New List(Of String)

        Me.cmbRisc_Diretto.BeginUpdate()
        Me.cmbRisc_Diretto.Items.Clear()


        Dim hoPDC = chkSPLIT_H.Checked OrElse (modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked)

        ' chkCAM_H restricts the list to Biomassa and chkSPLIT_H to PDC; with neither checked, the
        ' filter keeps its default zero value.
        Dim soloVerticale As qualeGeneratore
        If chkCAM_H.Checked Then
            soloVerticale = qualeGeneratore.Biomassa
        ElseIf chkSPLIT_H.Checked Then
            soloVerticale = qualeGeneratore.PDC
        End If

        ' Service is heating-and-cooling when reversible mode and the second cooling option are
        ' on, otherwise heating only.
        Lista_GENH_disp = CaricaGeneratori(Generatore.E_FLUIDO.aria,
                                           IIf(modalitàPDCRev AndAlso chkUtilizzaXRaff2.Checked, servizioBase.HC, servizioBase.H),
                                           soloVerticale)

        Me.lista_ID_genH_diretto.Clear()
        Me.lista_tipo_GENH_diretto.Clear()

        ' Only the first three fields are kept, because the direct channel stores no service.
        For i = 0 To Lista_GENH_disp.Count - 1
            lista_nomi_genH.Add(Lista_GENH_disp(i).Split("|")(1))
            lista_ID_genH_diretto.Add(Lista_GENH_disp(i).Split("|")(0))
            lista_tipo_GENH_diretto.Add(Lista_GENH_disp(i).Split("|")(2))
        Next

        ' As in the hydronic list, selecting item 0 runs the direct handler to copy the first
        ' generator.
        If lista_nomi_genH.Count > 0 Then
            Me.cmbRisc_Diretto.Items.AddRange(lista_nomi_genH.ToArray)
            '' non so perchè ma l'index changed non scatta in automatico, usando lo scoppiato simpleBinder
            If cmbRisc_Diretto.Items.Count > 0 Then Me.cmbRisc_Diretto.SelectedIndex = 0

        End If

        Me.cmbRisc_Diretto.EndUpdate()
    End Sub

    Private Sub AggiornaGeneratori_Aria_Aer()
        On Error Resume Next

        Me.lista_ID_genH_aria.Clear()
        Me.lista_tipo_GENH_aeraulico.Clear()
        Dim Lista_GENH_disp As List(Of String)
        Dim lista_nomi_genH As New List(Of String)

        '' CARICA GENERATORI ad ARIA CANALIZZATA (solo PDC)
        Lista_GENH_disp = CaricaGeneratori(Generatore.E_FLUIDO.aria, servizioBase.H, qualeGeneratore.PDC)


        lista_nomi_genH.Clear()
        lista_ID_genH_aria.Clear()
        lista_tipo_GENH_aeraulico.Clear()

        For i = 0 To Lista_GENH_disp.Count - 1
            lista_nomi_genH.Add(Lista_GENH_disp(i).Split("|")(1))
            lista_ID_genH_aria.Add(Lista_GENH_disp(i).Split("|")(0))
            lista_tipo_GENH_aeraulico.Add(Lista_GENH_disp(i).Split("|")(2))
        Next

        ' Here the combo is cleared only after the lists are rebuilt; items are added in the same
        ' order, so indexes still match.
        Me.cmbRisc_Aria.BeginUpdate()
        Me.cmbRisc_Aria.Items.Clear()

        If lista_nomi_genH.Count > 0 Then
            Me.cmbRisc_Aria.Items.AddRange(lista_nomi_genH.ToArray)
            '' non so perchè ma l'index changed non scatta in automatico, usando lo scoppiato simpleBinder
            If cmbRisc_Aria.Items.Count > 0 Then Me.cmbRisc_Aria.SelectedIndex = 0

        End If
        Me.cmbRisc_Aria.EndUpdate()


    End Sub

End Class
