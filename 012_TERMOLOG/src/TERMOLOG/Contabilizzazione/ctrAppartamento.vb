' A WinForms user control that edits one Appartamento belonging to an Edificio. Mostra copies the
' object's data into the textboxes, combos and two ctrPersona sub-controls, one for the occupant
' and one for the owner. Registra validates through Controlla, copies the values back and raises
' Registrato with the unit's GUID. Appartamento and Edificio must both be set before New_Load is
' called, since Mostra reads them directly. Change tracking combines a DataChangeListener over the
' registered containers with the pModificato flag, and both are cleared after every load and save.
' One shared context menu fills either person control from the archive: its Tag is "1" for the
' occupant and "2" for the owner.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Strutture

Namespace TERMOLOG.Contabilizzazione
Public Class ctrAppartamento
    ''' <summary>
    ''' Records changes the listener cannot see: Modified events from the two person sub-controls
    ''' and actions taken from the archive menu.
    ''' </summary>
    Private pModificato As Boolean
    Public Event Registrato(ByVal guid As String)
    ''' <summary>
    ''' Created only outside design mode, so it may be Nothing; Modificato treats that case as "not
    ''' modified".
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then
                Return False
            End If
            ' The control counts as modified if either the listener saw a field change or one of
            ' the manual triggers set pModificato.
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    ''' <summary>
    ''' True when the building picked in cmbEdificio has a different GUID from Edificio. It is False
    ''' when there is no Edificio or the combo has no items, and it compares against the
    ''' InfoAggiuntiva that Mostra matched when loading.
    ''' </summary>
    Public ReadOnly Property HaCambiatoEdificio As Boolean
        Get
            If Edificio Is Nothing Then
                Return False
            End If
            If cmbEdificio.Items.Count = 0 Then Return False
            Return Edificio.GUID <> DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    ''' <summary>
    ''' Returns the GUID stored as InfoAggiuntiva of the selected building. Because of On Error
    ''' Resume Next, a failing cast yields Nothing instead of raising.
    ''' </summary>
    Public Function GUID_NuovoEdificio() As String
        On Error Resume Next
        Return DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
    End Function

    ''' <summary>
    ''' Plain backing field: assigning a new Appartamento does not refresh the UI, so New_Load has
    ''' to be called afterwards.
    ''' </summary>
    Private pAppartamento As Appartamento
    Public Property Appartamento As Appartamento
        Get
            Return pAppartamento
        End Get
        Set(value As Appartamento)
            pAppartamento = value
        End Set
    End Property
    Private pEdificio As Edificio
    Public Property Edificio As Edificio
        Get
            Return pEdificio
        End Get
        Set(value As Edificio)
            pEdificio = value
        End Set
    End Property

    ''' <summary>
    ''' The three containers are registered before initForm runs, because initForm suspends and then
    ''' reactivates the listener around its own programmatic setup.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If Not DesignMode Then
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(ExpandablePanelUI)
            dataListener.RegistraControllo(chkOccupatoDaProprietario)
            dataListener.RegistraControllo(ExpandablePanelPotenze)
            initForm()
        End If
    End Sub

    ''' <summary>
    ''' Shows the geometry panel only while the box is ticked and moves the focus to its first
    ''' field.
    ''' </summary>
    Private Sub chkGeo_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkGeo.CheckedChanged
        On Error Resume Next
        ExpandablePanelGeometria.Visible = chkGeo.Checked
        If chkGeo.Checked Then
            txtSunetta.Focus()
        End If
    End Sub

    ''' <summary>
    ''' When the occupant is also the owner, the owner panel is hidden and the occupant is shown in
    ''' DETAILS view. The 10-pixel bottom padding moves to whichever panel is last. The group height
    ''' is recomputed only while it is expanded, so that it ends at the bottom of the last visible
    ''' panel.
    ''' </summary>
    Private Sub chkOccupatoDaProprietario_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkOccupatoDaProprietario.CheckedChanged
        On Error Resume Next
        CtrPersonaOccupante.View = IIf(chkOccupatoDaProprietario.Checked, ctrPersona.E_VIEW.DETAILS, ctrPersona.E_VIEW.SEMPLICE)
        PanelProprietario.Visible = Not chkOccupatoDaProprietario.Checked
        If Not chkOccupatoDaProprietario.Checked Then
            PanelProprietario.Padding = New Padding(0, 0, 0, 10)
            PanelOccupante.Padding = New Padding(0, 0, 0, 0)
        Else
            PanelOccupante.Padding = New Padding(0, 0, 0, 10)
        End If
        If ExpandablePanelPersone.Expanded Then
            ExpandablePanelPersone.Height = IIf(chkOccupatoDaProprietario.Checked, PanelOccupante.Bottom, PanelProprietario.Bottom)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both person controls; it only raises the local flag, because their inner
    ''' fields are not registered with the listener.
    ''' </summary>
    Private Sub CtrPersonaOccupante_Modified() Handles CtrPersonaOccupante.Modified, CtrPersonaProprietario.Modified
        pModificato = True
    End Sub

    ''' <summary>
    ''' Index 3 disables the millesimi field and zeroes it. Index 5 disables all three power fields
    ''' and the automatic calculation, zeroing them. Any other index re-enables them, with txtH
    ''' following the automatic calculation check exactly as chkCalcoloPotenzaAuto_CheckedChanged
    ''' does.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        txtMillesimi.Enabled = Not cmbTipo.SelectedIndex = 3
        Label6.Enabled = txtMillesimi.Enabled
        If Not txtMillesimi.Enabled Then
            txtMillesimi.Value = 0
        End If
        If cmbTipo.SelectedIndex = 5 Then
            chkCalcoloPotenzaAuto.Enabled = False
            chkCalcoloPotenzaAuto.Checked = False
            txtH.Enabled = False
            txtH.Value = 0
            txtC.Enabled = False
            txtC.Value = 0
            txtV.Enabled = False
            txtV.Value = 0
        Else
            chkCalcoloPotenzaAuto.Enabled = True
            txtH.Enabled = Not chkCalcoloPotenzaAuto.Checked
            txtC.Enabled = True
            txtV.Enabled = True
        End If
    End Sub

#Region "Varie"
    ''' <summary>
    ''' Shows the textbox's own tooltip text 2 pixels below its bottom edge while it has focus; the
    ''' height is read late-bound from sender.
    ''' </summary>
    Private Sub txtCAP_GotFocus(sender As Object, e As System.EventArgs) Handles txtCodice.GotFocus, txtScala.GotFocus, txtPiano.GotFocus, txtAppartamento.GotFocus, txtInterno.GotFocus, txtCatasto.GotFocus, txtAutoreRilievo.GotFocus, txtMillesimi.GotFocus, txtH.GotFocus, txtC.GotFocus, txtV.GotFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))
    End Sub
    Private Sub txtCAP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodice.LostFocus, txtScala.LostFocus, txtPiano.LostFocus, txtAppartamento.LostFocus, txtInterno.LostFocus, txtCatasto.LostFocus, txtAutoreRilievo.LostFocus, txtMillesimi.LostFocus, txtH.LostFocus, txtC.LostFocus, txtV.LostFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
    End Sub
#End Region
#Region "Archivio"
    ''' <summary>
    ''' The clicked item's Tag is a numeric code. With -1, the current person (occupant for menu tag
    ''' "1", otherwise owner) is committed from its control, its ID is set to 0 and it is written to
    ''' the database, then the menu is rebuilt. With -2, the archive search/edit window opens and
    ''' the menu is rebuilt. With -3, the occupant's addresses are propagated to the other units.
    ''' Every code marks the control as modified.
    ''' </summary>
    Private Sub menuArchivio_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim iColonna As String = sender.tag
        If CDbl(iColonna) = -1 Then
            If ContextMenuStrip1.Tag = "1" Then
                CtrPersonaOccupante.Registra()
                CtrPersonaOccupante.Persona.ID = 0
                CtrPersonaOccupante.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)
            Else
                CtrPersonaProprietario.Registra()
                CtrPersonaProprietario.Persona.ID = 0
                CtrPersonaProprietario.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)
            End If

            init_Form_Anagrafiche()
        ElseIf CDbl(iColonna) = -2 Then
            helperPersone.MostraRicercaEModificaAnagrafica(True)
            init_Form_Anagrafiche()
        ElseIf CDbl(iColonna) = -3 Then
            ' Code -3 always uses the occupant control, whatever the menu Tag is.
            CtrPersonaOccupante.Registra()
            For Each ed As Edificio In ilCondo.Edifici
                For Each ap As Appartamento In ed.Appartamenti
                    ' Skips the unit being edited, whose occupant lives in the control itself and
                    ' is written back by Registra.
                    If ap.GUID = Appartamento.GUID Then
                        Continue For
                    End If
                    ' Only the home and study address fields are copied; the other data of each
                    ' occupant stays as it was.
                    ap.Occupante.indirizzo_abitazione = CtrPersonaOccupante.Persona.indirizzo_abitazione
                    ap.Occupante.citta_abitazione = CtrPersonaOccupante.Persona.citta_abitazione
                    ap.Occupante.cap_abitazione = CtrPersonaOccupante.Persona.cap_abitazione
                    ap.Occupante.prov_abitazione = CtrPersonaOccupante.Persona.prov_abitazione
                    ap.Occupante.indirizzo_studio = CtrPersonaOccupante.Persona.indirizzo_studio
                    ap.Occupante.citta_studio = CtrPersonaOccupante.Persona.citta_studio
                    ap.Occupante.cap_studio = CtrPersonaOccupante.Persona.cap_studio
                    ap.Occupante.prov_studio = CtrPersonaOccupante.Persona.prov_studio
                Next
            Next
        End If
        pModificato = True
    End Sub

    ''' <summary>
    ''' Archive person items carry their clAnagrafica in Tag. It is loaded into the control chosen
    ''' by the menu Tag, with ID set to 0, and the control is redrawn.
    ''' </summary>
    Private Sub menuPersona_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim myPersona As clAnagrafica = sender.tag
        If Not myPersona Is Nothing Then
            If ContextMenuStrip1.Tag = "1" Then
                CtrPersonaOccupante.Persona = myPersona
                CtrPersonaOccupante.Persona.ID = 0
                CtrPersonaOccupante.New_Load()
            Else
                CtrPersonaProprietario.Persona = myPersona
                CtrPersonaProprietario.Persona.ID = 0
                CtrPersonaProprietario.New_Load()
            End If
        End If
        pModificato = True
    End Sub
    ''' <summary>
    ''' Tag "1" routes the archive choice to the occupant; the menu opens just below the label.
    ''' </summary>
    Private Sub LabelX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelX2.Click
        ContextMenuStrip1.Tag = "1"
        ContextMenuStrip1.Show(LabelX2, 0, LabelX2.Height)
    End Sub
    ''' <summary>
    ''' Tag "2" routes the archive choice to the owner.
    ''' </summary>
    Private Sub LabelX3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelX3.Click
        ContextMenuStrip1.Tag = "2"
        ContextMenuStrip1.Show(LabelX3, 0, LabelX3.Height)
    End Sub
    ''' <summary>
    ''' Same as clicking LabelX2: it targets the occupant and opens the menu under that label, not
    ''' under the button.
    ''' </summary>
    Private Sub btnArchivioRadiatori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioAnagrafico1.Click
        ContextMenuStrip1.Tag = "1"
        ContextMenuStrip1.Show(LabelX2, 0, LabelX2.Height)
    End Sub

    ''' <summary>
    ''' Same as clicking LabelX3: it targets the owner.
    ''' </summary>
    Private Sub btnArchivioAnagrafico2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchivioAnagrafico2.Click
        ContextMenuStrip1.Tag = "2"
        ContextMenuStrip1.Show(LabelX3, 0, LabelX3.Height)
    End Sub


#End Region

    Private Sub chkCalcoloPotenzaAuto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCalcoloPotenzaAuto.CheckedChanged
        On Error Resume Next
        txtH.Enabled = Not chkCalcoloPotenzaAuto.Checked
    End Sub

    ''' <summary>
    ''' Runs with the listener suspended, so the setup values written here are not reported as user
    ''' changes. txtV and its two labels appear only when Programma.InUso_UNI_10200_2017 is set.
    ''' </summary>
    Private Sub initForm()
        dataListener.SospendiListener()
        Me.BackColor = Color.White

        RibbonControl.initExpandable(ExpandablePanelUI, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelPersone, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelPotenze, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelGeometria, True, False, True)
        CtrPersonaOccupante.View = ctrPersona.E_VIEW.DETAILS

        Appartamento.RiempiCombo_TIPO_UNITA(cmbTipo)
        dataSoprall.Value = Now()
        tipTipo.SetMsgTip(Programma.File_Tooltip, "000105_Cont_Condominio_Ambienti", Programma.Folder_ImmaginiHelp)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtMillesimi, 1000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtH, 100000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtC, 100000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtV, 100000, 2, 0)
        txtV.Visible = Programma.InUso_UNI_10200_2017
        Label9.Visible = Programma.InUso_UNI_10200_2017
        Label10.Visible = Programma.InUso_UNI_10200_2017

        ' Makes the drop-down list exactly as wide as the combo itself.
        cmbCatCatastale.ComboBox.DropDownWidth = cmbCatCatastale.ComboBox.Width
        cmbCatCatastale.ComboBox.BeginUpdate()
        cmbCatCatastale.ComboBox.Items.Clear()
        ' The order of this list is significant. Registra stores the SelectedIndex as
        ' CategoriaCatastale and Mostra restores it by index, so index 0 is "A/1" and index 12 is
        ' "B/1". Inserting or reordering entries would change the meaning of values already saved.
        Dim myList As New List(Of String)
        myList.Add("A/1")
        myList.Add("A/2")
        myList.Add("A/3")
        myList.Add("A/4")
        myList.Add("A/5")
        myList.Add("A/6")
        myList.Add("A/7")
        myList.Add("A/8")
        myList.Add("A/9")
        myList.Add("A/10")
        myList.Add("A/11")
        myList.Add("A/12")
        myList.Add("B/1")
        myList.Add("B/2")
        myList.Add("B/3")
        myList.Add("B/4")
        myList.Add("B/5")
        myList.Add("B/6")
        myList.Add("B/7")
        myList.Add("B/8")
        myList.Add("C/1")
        myList.Add("C/2")
        myList.Add("C/3")
        myList.Add("C/4")
        myList.Add("C/5")
        myList.Add("C/6")
        myList.Add("C/7")
        myList.Add("D/1")
        myList.Add("D/2")
        myList.Add("D/3")
        myList.Add("D/4")
        myList.Add("D/5")
        myList.Add("D/6")
        myList.Add("D/7")
        myList.Add("D/8")
        myList.Add("D/9")
        myList.Add("D/10")
        myList.Add("D/11")
        myList.Add("E/1")
        myList.Add("E/2")
        myList.Add("E/3")
        myList.Add("E/4")
        myList.Add("E/5")
        myList.Add("E/6")
        myList.Add("E/7")
        myList.Add("E/8")
        myList.Add("E/9")
        myList.Add("F/1")
        myList.Add("F/2")
        myList.Add("F/3")
        myList.Add("F/4")
        myList.Add("F/5")
        myList.Add("F/6")
        cmbCatCatastale.ComboBox.Items.AddRange(myList.ToArray)
        cmbCatCatastale.ComboBox.EndUpdate()

        ' These geometry fields are set to two-decimal numeric style after the category list has
        ' been filled.
        txtMillesimi.NumeroDecimali = 3
        txtSunetta.NumeroDecimali = 2
        txtSunetta.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        txtSuLorda.NumeroDecimali = 2
        txtSuLorda.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        txtVn.NumeroDecimali = 2
        txtVn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        txtVlH.NumeroDecimali = 2
        txtVlH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        txtVLC.NumeroDecimali = 2
        txtVLC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        txtSupDisp.NumeroDecimali = 2
        txtSupDisp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroDecimale
        init_Form_Anagrafiche()
        dataListener.AttivaListener()
    End Sub
    ''' <summary>
    ''' Globale.RiempiAnagrafiche fills the menu, and in both branches the first four items get
    ''' menuArchivio_Click. When it returns 1, the persons sit in the drop-downs of the later tagged
    ''' items, so the handler goes on each sub-item. Otherwise each later tagged item is a person
    ''' and gets the handler directly; untagged items are skipped in both cases.
    ''' </summary>
    Private Sub init_Form_Anagrafiche()
        On Error Resume Next
        If Globale.RiempiAnagrafiche(ContextMenuStrip1) = 1 Then
            For num As Integer = 0 To 3
                AddHandler ContextMenuStrip1.Items(num).Click, AddressOf menuArchivio_Click
            Next
            For num As Integer = 4 To ContextMenuStrip1.Items.Count - 1
                If ContextMenuStrip1.Items(num).Tag Is Nothing Then
                    Continue For
                End If
                Dim t1 As System.Windows.Forms.ToolStripMenuItem = CType(ContextMenuStrip1.Items(num), System.Windows.Forms.ToolStripMenuItem)
                For num2 As Integer = 0 To t1.DropDownItems.Count - 1
                    AddHandler t1.DropDownItems(num2).Click, AddressOf menuPersona_Click
                Next
            Next
        Else
            For num As Integer = 0 To 3
                AddHandler ContextMenuStrip1.Items(num).Click, AddressOf menuArchivio_Click
            Next
            For num As Integer = 4 To ContextMenuStrip1.Items.Count - 1
                If ContextMenuStrip1.Items(num).Tag Is Nothing Then
                    Continue For

                End If
                AddHandler ContextMenuStrip1.Items(num).Click, AddressOf menuPersona_Click
            Next
        End If
    End Sub

    ''' <summary>
    ''' Public entry point for showing the current Appartamento: it expands the data and power
    ''' panels, then loads the fields.
    ''' </summary>
    Public Sub New_Load()
        ExpandablePanelUI.Expanded = True
        ExpandablePanelPotenze.Expanded = True
        Mostra()
    End Sub

    ''' <summary>
    ''' Suspends the listener while filling the controls. It then selects in cmbEdificio the entry
    ''' whose InfoAggiuntiva equals Edificio.GUID and recalculates the unit before reading its
    ''' values. At the end it reactivates and resets the listener and clears pModificato, so a fresh
    ''' load reads as unchanged.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()
        ilCondo.RiempiCombo_Edifici(cmbEdificio)
        For num As Integer = 0 To cmbEdificio.Items.Count - 1
            If DirectCast(cmbEdificio.Items(num), clElementoComboInfoAggiuntiva).InfoAggiuntiva = Edificio.GUID Then
                cmbEdificio.SelectedIndex = num
                Exit For
            End If
        Next
        ' Set before cmbTipo, because the type handler reads this check to decide whether txtH is
        ' enabled.
        chkCalcoloPotenzaAuto.Checked = Appartamento.PotenzaInstallataAuto
        Appartamento.Calcola()
        With Appartamento
            txtAppartamento.Text = .Nome
            txtPiano.Text = .Piano
            txtCodice.Text = .Codice
            txtScala.Text = .Scala
            txtInterno.Text = .Interno
            txtCatasto.Text = .RiferimentoCatastale
            ' Setting the index runs cmbTipo_SelectedIndexChanged, which may disable and zero
            ' fields; the stored values assigned further down are then written into those same
            ' fields.
            cmbTipo.SelectedIndex = .Tipo
            ' Runs the layout handler, which switches the occupant view and shows or hides the
            ' owner panel.
            chkOccupatoDaProprietario.Checked = .OccupanteUgualeProprietario
            CtrPersonaOccupante.Persona = .Occupante
            CtrPersonaOccupante.New_Load()
            CtrPersonaProprietario.Persona = .Proprietario
            CtrPersonaProprietario.New_Load()
            dataSoprall.Value = .DataRilievo
            txtMillesimi.Value = .Millesimi
            txtAutoreRilievo.Text = .AutoreRilievo
            txtH.Value = .PotenzaInstallataH
            txtC.Value = .PotenzaInstallataC
            txtV.Value = .PortataV
            txtFoglio.Text = .Foglio
            txtParticella.Text = .Particella
            txtSubalterno.Text = .Subalterno
            txtSezUrb.Text = .SezUrbana
            txtSezAmm.Text = .SezAmministrativa
            cmbCatCatastale.ComboBox.SelectedIndex = .CategoriaCatastale
            chkGeo.Checked = .Geometria
            txtSunetta.Value = .Geometria_SuNetta
            txtSuLorda.Value = .Geometria_SuLorda
            txtVn.Value = .Geometria_Vnetto
            txtVlH.Value = .Geometria_VLorda_H
            txtVLC.Value = .Geometria_VLorda_C
            txtSupDisp.Value = .Geometria_Superficie
        End With

        ' The person controls are redrawn once more after every field, including the occupant view
        ' set by the checkbox handler, is in place.
        CtrPersonaOccupante.New_Load()
        CtrPersonaProprietario.New_Load()
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False
    End Sub
    ''' <summary>
    ''' Returns False and leaves Appartamento untouched when Controlla fails. Otherwise it copies
    ''' every field back, resets the change tracking and raises Registrato with the unit's GUID
    ''' before returning True.
    ''' </summary>
    Function Registra() As Boolean
        On Error Resume Next
        If Not Controlla() Then
            Return False
        End If
        Appartamento.PotenzaInstallataAuto = chkCalcoloPotenzaAuto.Checked
        Appartamento.Calcola()
        With Appartamento
            .Nome = txtAppartamento.Text
            .Codice = txtCodice.Text
            .Piano = txtPiano.Text
            .Scala = txtScala.Text
            .Interno = txtInterno.Text
            .OccupanteUgualeProprietario = chkOccupatoDaProprietario.Checked
            .Tipo = cmbTipo.SelectedIndex
            CtrPersonaOccupante.Registra()
            .Occupante = CtrPersonaOccupante.Persona
            ' When the occupant is the owner, the owner becomes a Clone of the occupant, so the
            ' two are distinct objects and any edits in the owner control are not saved.
            If chkOccupatoDaProprietario.Checked Then
                CtrPersonaProprietario.Persona = CtrPersonaOccupante.Persona.Clone()
            Else
                CtrPersonaProprietario.Registra()
            End If
            .Proprietario = CtrPersonaProprietario.Persona
            .DataRilievo = dataSoprall.Value
            .Millesimi = txtMillesimi.Value
            .AutoreRilievo = txtAutoreRilievo.Text
            .PotenzaInstallataH = txtH.Value
            .PotenzaInstallataC = txtC.Value
            .PortataV = txtV.Value
            .Foglio = txtFoglio.Text
            .Particella = txtParticella.Text
            .Subalterno = txtSubalterno.Text
            .SezUrbana = txtSezUrb.Text
            .SezAmministrativa = txtSezAmm.Text
            .CategoriaCatastale = cmbCatCatastale.ComboBox.SelectedIndex
            ' Joins the cadastral parts with " / ", keeping empty ones. For example, Foglio "12",
            ' Particella "345", Subalterno "6", both sections empty and category "A/2" give "12 /
            ' 345 / 6 /  /  / A/2".
            .RiferimentoCatastale = String.Join(" / ", txtFoglio.Text, txtParticella.Text, txtSubalterno.Text, txtSezAmm.Text, txtSezUrb.Text, cmbCatCatastale.Text)
            ' A POSTO_AUTO unit has its Qh_ui values zeroed; both POSTO_AUTO and CANTINA have
            ' their Q_ui values zeroed.
            If .Tipo = Appartamento.E_TIPO.POSTO_AUTO Then
                .Qh_ui_cli = 0
                .Qh_ui_acs = 0
                .Qh_ui_cle = 0
                .Qh_ui_ve = 0
            End If

            If .Tipo = Appartamento.E_TIPO.POSTO_AUTO OrElse .Tipo = Appartamento.E_TIPO.CANTINA Then
                .Q_ui_cli = 0
                .Q_ui_acs = 0
                .Q_ui_cle = 0
                .Q_ui_ve = 0
            End If

            .Geometria = chkGeo.Checked
            .Geometria_SuNetta = txtSunetta.Value
            .Geometria_SuLorda = txtSuLorda.Value
            .Geometria_Vnetto = txtVn.Value
            .Geometria_VLorda_H = txtVlH.Value
            .Geometria_VLorda_C = txtVLC.Value
            .Geometria_Superficie = txtSupDisp.Value
        End With

        ' Tracking is reset before the event is raised, so a handler of Registrato already sees
        ' Modificato as False.
        dataListener.ResetListener()
        pModificato = False
        RaiseEvent Registrato(Appartamento.GUID)
        Return True
    End Function
    ''' <summary>
    ''' The unit name is required after trimming. A non-empty code must not already belong to
    ''' another apartment of ilCondo; this one's GUID is passed so the unit does not collide with
    ''' itself. On a failure the user is told, the offending field gets the focus and the method
    ''' returns False.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next
        If txtAppartamento.Text.Trim = "" Then
            MsgBox("Il nome dell'appartamento è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            txtAppartamento.Focus()
            Return False
        End If
        If Not txtCodice.Text = "" Then
            If ilCondo.CodiceAppartamentoEsistente(txtCodice.Text, Appartamento.GUID) Then
                ' The message proposes the code returned by ilCondo.CodiceAppartamentoNuovo("") as
                ' a free alternative.
                MsgBox("Il codice dell'appartamento esiste già. Cambialo in " & ilCondo.CodiceAppartamentoNuovo("") & ".", MsgBoxStyle.Information, "attenzione")
                If txtCodice.Text = "" Then
                    txtCodice.Text = ilCondo.CodiceAppartamentoNuovo("")
                End If
                txtCodice.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Selects the whole name so typing replaces it, then moves the focus there.
    ''' </summary>
    Public Sub SetFocus()
        txtAppartamento.SelectAll()
        txtAppartamento.Focus()
    End Sub


End Class
End Namespace
