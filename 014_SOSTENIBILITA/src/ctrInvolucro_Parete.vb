' A Windows Forms user control that edits the envelope data of a selected wall: name, direction of
' heat loss, catalogue wall type, insulation layer choices and ventilated-facade settings.
' Assigning Struttura either shows the no-selection cover or loads the object into the controls
' through Mostra. Edits flow back through Registra, which packs the combo indices and check states
' into a semicolon-separated string in Proprietà.Dizionario and asks ig1 to rebuild its selection
' list and recompute wall intersections. Registra relies on ig1 being assigned, and New_Load must
' fill the wall-type menu before Mostra can find a caption in it.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti

Public Class ctrInvolucro_Parete
    Public Event Chiudi(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AggiornaStile(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Set to True only by typing in the name box, and cleared after Registra and New_Load.
    ''' </summary>
    Public Modificato As Boolean
    Private pOggetto As Struttura

    Public Property Struttura() As Struttura
        Get
            Return pOggetto
        End Get
        Set(ByVal value As Struttura)
            Me.pOggetto = value
            ' Nothing and non-wall objects both show the cover docked over the editor; the
            ' controls underneath keep whatever values they last held.
            If pOggetto Is Nothing Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            ElseIf pOggetto.IsParete = False Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property

    Public ig1 As IG

    Sub New()
        InitializeComponent()
        initForm()
    End Sub
    Private Sub initForm()
        ' With On Error Resume Next, a failing step is skipped and the remaining setup still runs.
        On Error Resume Next

        ' Item order matters because Registra saves SelectedIndex rather than the text, so
        ' inserting or reordering items changes the meaning of stored strings; the handlers treat
        ' index 0 as no insulation.
        cmbIsolante.Items.AddRange(New String() {"Nessun cappotto", "Lana di roccia", "Lana di vetro", "Lana di legno", "Polistirene espanso", "Sughero naturale", "Calcestruzzo aerato autoclavato"})
        cmbPosIsolante.Items.AddRange(New String() {"Esterno", "Interno", "Insufflaggio"})
        cmbColore.Items.AddRange(New String() {"Chiaro", "Medio", "Scuro"})
        cmbVentilata_Intercapedine.Items.AddRange(New String() {"Debolmente ventilata", "Mediamente ventilata", "Fortemente  ventilata"})
        cmbVentilata_Ancoraggio.Items.AddRange(New String() {"Ancoraggio puntiforme", "Ancoraggio su montanti", "Ancoraggio su traversi", "Ancoraggio a telaio"})
        cmbVentilata_Rivestimento.Items.AddRange(New String() {"Alluminio", "Pannelli HPL", "Legno", "Pietra", "Laterizio", "Gres porcellanato", "Policarbonato"})

        Me.CtrNoSelezione1.Visible = False
        Me.CtrNoSelezione1.Dock = DockStyle.Fill

        Me.chkCAM.CheckBoxImageChecked = My.Resources.Resources.on_24
        Me.chkCAM.CheckBoxImageUnChecked = My.Resources.Resources.off_24
        Me.chkCambiaColore.CheckBoxImageChecked = My.Resources.Resources.on_24
        Me.chkCambiaColore.CheckBoxImageUnChecked = My.Resources.Resources.off_24
        Me.chkVentilata.CheckBoxImageChecked = My.Resources.Resources.on_24
        Me.chkVentilata.CheckBoxImageUnChecked = My.Resources.Resources.off_24

        Tooltip_CreaSuper(Me.cmbIsolante, "CAPPOTTO", "Tipo di isolante usato per applicare un cappotto", Nothing)
        Tooltip_CreaSuper(Me.cmbPosIsolante, "POSIZIONE ISOLANTE", "Posizione dell'isolante", Nothing)
        Tooltip_CreaSuper(Me.cmbColore, "COLORE", "Colore esterno della parete", Nothing)
        Tooltip_CreaSuper(Me.chkCAM, "CAM", "Spunta se i materiali rispettano i criteri CAM", Nothing)
        Tooltip_CreaSuper(Me.chkCambiaColore, "COLORE", "Spunta se l'applicazione del cappotto cambia il colore", Nothing)
        Tooltip_CreaSuper(Me.txtNome, "NOME", "Nome della struttura", Nothing)


        Tooltip_CreaSuper(Me.chkVentilata, "PARETE VENTILATA", "Attiva/disattiva la presenza di una parete ventilata", Nothing)
        Tooltip_CreaSuper(Me.cmbVentilata_Intercapedine, "INTERCAPEDINE", "Ventilazione dell'intercapedine", Nothing)
        Tooltip_CreaSuper(Me.cmbVentilata_Ancoraggio, "ANCORAGGIO", "Sistema di ancoraggio della facciata", Nothing)
        Tooltip_CreaSuper(Me.cmbVentilata_Rivestimento, "RIVESTIMENTO", "Rivestimento esterno della parete", Nothing)
        Tooltip_CreaSuper(Me.cmbVerso, "VERSO DI DISPERSIONE", "Indica il verso di dispersione della struttura", Nothing)

    End Sub

    ''' <summary>
    ''' True while Mostra fills the controls, so the change handlers it triggers do not save
    ''' half-loaded values back into the structure.
    ''' </summary>
    Dim pEsci As Boolean
    Public Sub Registra()
        On Error Resume Next

        If Me.Struttura Is Nothing Then Exit Sub
        If pEsci Then Exit Sub

        Struttura.Codice = Me.txtNome.Text
        Struttura.Verso = Me.cmbVerso.Text

        ' Example: Lana di vetro (2), Interno (1), Chiaro (0), CAM on, colour change off,
        ' ventilated on, Ancoraggio su montanti (1), Debolmente ventilata (0), Legno (2) gives
        ' "2;1;0;1;0;1;1;0;2"; an unselected combo writes -1.
        Dim pS As String = String.Join(";", New String() {Me.cmbIsolante.SelectedIndex.ToString, Me.cmbPosIsolante.SelectedIndex.ToString, Me.cmbColore.SelectedIndex.ToString})
        If chkCAM.Checked Then
            pS &= ";1"
        Else
            pS &= ";0"
        End If
        If chkCambiaColore.Checked Then
            pS &= ";1"
        Else
            pS &= ";0"
        End If
        If chkVentilata.Checked Then
            pS &= ";1"
        Else
            pS &= ";0"
        End If
        ' Anchoring comes before cavity ventilation here, and Mostra reads fields 6 and 7 in that
        ' same order.
        pS = String.Join(";", New String() {pS, Me.cmbVentilata_Ancoraggio.SelectedIndex.ToString, Me.cmbVentilata_Intercapedine.SelectedIndex.ToString, Me.cmbVentilata_Rivestimento.SelectedIndex.ToString})
        Struttura.Proprietà.Dizionario = pS

        ' The current structure is set first so the rebuilt selection list and the intersection
        ' pass use the object just edited.
        ig1.StrutturaCorrente = pOggetto

        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Me.Modificato = False


    End Sub

    ''' <summary>
    ''' Rebuilds the wall-type menu from the "pareti" catalogue, then calls Mostra so the button
    ''' caption matches the loaded structure.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Me.btnStruttura.SubItems.Clear()
        Dim citem As clStrutture = New clStrutture
        citem.Carica("pareti")

        For X As Integer = 0 To citem.Count - 1
            Dim c1 As clStruttura = citem.Item(X)
            Dim b As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem("btn" & c1.id.ToString, c1.Nome)
            b.Tag = c1.id
            ' The thickness travels in the item Name after "b|", and the id travels in Tag;
            ' premutoClick splits the Name on "|" and reads the second part.
            b.Name = "b|" & c1.Spessore.ToString()
            Me.btnStruttura.SubItems.Add(b)
            AddHandler b.Click, AddressOf premutoClick
        Next
        Mostra()
        Me.Modificato = False


    End Sub

    Private Sub premutoClick(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim b As DevComponents.DotNetBar.ButtonItem = sender
        Struttura.idDb = b.Tag
        Struttura.Spessore = CSng(b.Name.Split("|")(1))
        ' Example: a catalogue thickness of 30 is stored as 0.3.
        Struttura.Spessore /= 100

        Me.btnStruttura.Text = b.Text
        ' Raises Aggiorna with the structure as sender without calling Registra, so only idDb and
        ' Spessore change here.
        RaiseEvent Aggiorna(Struttura, New EventArgs())
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        If Me.Struttura Is Nothing Then Exit Sub
        pEsci = True

        ' Reset clears the name, the insulation combos and two check boxes; chkVentilata and the
        ' three ventilated combos are not cleared.
        Me.Reset()

        Dim pID As Integer = Me.Struttura.idDb

        Me.txtNome.Text = Me.Struttura.Codice

        Me.cmbVerso.Text = Me.Struttura.Verso

        ' Looks for the menu item whose Tag equals idDb; if none matches, the button keeps its
        ' previous caption.
        For X As Integer = 0 To Me.btnStruttura.SubItems.Count - 1
            If TypeOf Me.btnStruttura.SubItems(X) Is DevComponents.DotNetBar.ButtonItem Then
                Dim b As DevComponents.DotNetBar.ButtonItem = Me.btnStruttura.SubItems(X)
                If b.Tag = pID Then
                    Me.btnStruttura.Text = b.Text
                    Exit For
                End If
            End If
        Next

        Dim s() As String = Me.Struttura.Proprietà.Dizionario.Split(";")
        ' Strings with fewer than eight fields leave the controls as Reset left them; a ninth
        ' field, when present, selects the cladding.
        If s IsNot Nothing AndAlso s.Length > 7 Then

            ' If CInt fails on a non-numeric field, On Error Resume Next moves on to the next
            ' assignment.
            Me.cmbIsolante.SelectedIndex = CInt(s(0))
            Me.cmbPosIsolante.SelectedIndex = CInt(s(1))
            Me.cmbColore.SelectedIndex = CInt(s(2))

            chkCAM.Checked = (s(3) = "1")
            chkCambiaColore.Checked = (s(4) = "1")
            chkVentilata.Checked = (s(5) = "1")

            Me.cmbVentilata_Ancoraggio.SelectedIndex = CInt(s(6))
            Me.cmbVentilata_Intercapedine.SelectedIndex = CInt(s(7))
            If s.Length > 8 Then
                Me.cmbVentilata_Rivestimento.SelectedIndex = CInt(s(8))
            Else
                Me.cmbVentilata_Rivestimento.SelectedIndex = -1
            End If
        End If

        ' Cleared last, so user edits made after loading are saved again.
        pEsci = False

    End Sub

    ''' <summary>
    ''' Only the name, the wall-type button and four combos are checked; the check boxes and
    ''' ventilated combos never report focus.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If Me.txtNome.Focused Then Return True
        If Me.btnStruttura.Focused Then Return True
        If Me.cmbIsolante.Focused Then Return True
        If Me.cmbPosIsolante.Focused Then Return True
        If Me.cmbColore.Focused Then Return True
        If Me.cmbVerso.Focused Then Return True
        Return False
    End Function

    Public Sub Reset()
        On Error Resume Next

        Me.txtNome.Text = ""
        Me.cmbIsolante.SelectedIndex = -1
        Me.cmbPosIsolante.SelectedIndex = -1
        Me.cmbColore.SelectedIndex = -1
        chkCAM.Checked = False
        chkCambiaColore.Checked = False
        Me.cmbVerso.SelectedIndex = -1

    End Sub


    ''' <summary>
    ''' Typing only marks the control as modified; saving happens when the box loses focus.
    ''' </summary>
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Modificato = True
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        Registra()
    End Sub

    Private Sub cmbIsolante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIsolante.SelectedIndexChanged, cmbPosIsolante.SelectedIndexChanged, cmbColore.SelectedIndexChanged, cmbVentilata_Ancoraggio.SelectedIndexChanged, cmbVentilata_Intercapedine.SelectedIndexChanged, cmbVentilata_Rivestimento.SelectedIndexChanged, cmbVerso.SelectedIndexChanged
        On Error Resume Next

        ' Index 0 is "Nessun cappotto". A value of -1, meaning nothing selected, counts as not
        ' insulated too.
        Dim b1 As Boolean = (Me.cmbIsolante.SelectedIndex > 0)
        ' Position, CAM and colour-change options make sense only when an insulation layer is
        ' selected.
        Me.cmbPosIsolante.Enabled = b1
        chkCAM.Enabled = b1
        chkCambiaColore.Enabled = b1
        ' Colour needs both an insulation layer and the colour-change box ticked.
        Me.cmbColore.Enabled = b1 And chkCambiaColore.Checked


        ' During Mostra this call returns at once because pEsci is set.
        Registra()
    End Sub

    ''' <summary>
    ''' Shared by the three check boxes, so ticking any of them re-evaluates both the colour rule
    ''' and the ventilated-facade controls.
    ''' </summary>
    Private Sub chkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged, chkVentilata.CheckedChanged, chkCambiaColore.CheckedChanged
        On Error Resume Next
        Dim b1 As Boolean = (Me.cmbIsolante.SelectedIndex > 0)
        b1 = b1 And chkCambiaColore.Checked
        Me.cmbColore.Enabled = b1

        ' The ventilated-facade combos are enabled only while chkVentilata is ticked.
        b1 = chkVentilata.Checked
        Me.cmbVentilata_Ancoraggio.Enabled = b1
        Me.cmbVentilata_Intercapedine.Enabled = b1
        Me.cmbVentilata_Rivestimento.Enabled = b1

        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        ' Keeps the cover's background matching the control's background.
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Saves the edited structure first, so its Dizionario is current before being copied.
        Registra()

        ig1.StrutturaCorrente = pOggetto
        ig1.Modifica_CostruisciElencoSelezionate()

        ' ora cerco tutti gli oggetti selezionati
        For Each ogg As Struttura In ig1.listaOggettiSelezionati
            ' ricopio i dati
            If ogg.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete Then
                ' Only Verso and the packed properties string are copied to each selected wall;
                ' the name, idDb and Spessore stay as they were.
                ogg.Verso = Me.Struttura.Verso
                ogg.Proprietà.Dizionario = pOggetto.Proprietà.Dizionario
            End If
        Next

        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        ' Intersections are recomputed once, after every selected wall has been updated.
        RaiseEvent Aggiorna(Me.Struttura, New EventArgs())
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires for user choices only, so the index changes Mostra makes do
    ''' not raise AggiornaStile.
    ''' </summary>
    Private Sub cmbIsolante_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIsolante.SelectionChangeCommitted
        RaiseEvent AggiornaStile(Me, e)
    End Sub

End Class
