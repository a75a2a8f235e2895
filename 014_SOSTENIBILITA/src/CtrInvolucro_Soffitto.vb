' Edits one ceiling structure inside a user control. Assigning Struttura either shows the
' no-selection overlay or fills the fields through Mostra, and nearly every field change writes
' them back through Registra. Registra stores the name and dispersion direction directly and packs
' the insulation, colour, CAM and green-roof choices into a semicolon-separated string in
' Proprietà.Dizionario; Mostra unpacks that string in the same order. The pEsci flag, raised while
' Mostra runs, stops the change handlers from writing half-loaded values back. New_Load fills the
' structure-type menu from the "solai" archive, and saved changes reach the drawing through ig1.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports DevComponents.DotNetBar.Controls

Public Class ctrInvolucro_Soffitto
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event AggiornaStile(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Set to True when the name text changes, and cleared after Registra has saved or New_Load has
    ''' refreshed the control.
    ''' </summary>
    Public Modificato As Boolean
    Private pOggetto As Struttura
    Public ig1 As IG

    Public Property Struttura As Struttura
        Get
            Struttura = pOggetto
        End Get
        Set(value As Struttura)
            pOggetto = value
            ' When nothing, or a structure that is not a ceiling, is assigned, the value is still
            ' stored and the overlay covers the fields. With Nothing stored, Registra and Mostra
            ' exit at once.
            If (pOggetto Is Nothing) OrElse pOggetto.IsSoffitto = False Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        ' With On Error Resume Next, a failing statement is skipped and the method goes on to the
        ' next line. The handlers below rely on this in the same way.
        On Error Resume Next
        ' The item order matters because Registra saves positions, not text. Index 0, "Nessun
        ' cappotto", means no insulation, and the change handlers disable the insulation-related
        ' controls for it.
        cmbIsolante.Items.AddRange(New String() {"Nessun cappotto",
           "Lana di roccia",
            "Lana di vetro",
            "Lana di legno",
            "Polistirene espanso",
            "Sughero naturale",
            "Calcestruzzo aerato autoclavato",
            "Isolanti riflettenti"})
        cmbPosIsolante.Items.AddRange(New String() {"Esterno",
            "Interno",
            "Insufflaggio"})
        cmbSubStrato.Items.AddRange(New String() {"Sedum e licheni",
            "Erbacee perenni a piccolo sviluppo",
            "Grandi erbacee perenni, piccoli arbusti tappezzanti",
            "Tappeti erbosi",
            "Arbusti di piccola taglia",
            "Arbusti di grande taglia e piccoli alberti",
            "Alberi di III grandezza",
            "Alberi di II grandezza",
            "Alberi di I grandezza"})
        cmbColore.Items.AddRange(New String() {"Chiaro",
            "Medio",
            "Scuro"})
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill
        chkCAM.CheckBoxImageChecked = My.Resources.on_24
        chkCAM.CheckBoxImageUnChecked = My.Resources.off_24
        chkCambiaColore.CheckBoxImageChecked = My.Resources.on_24
        chkCambiaColore.CheckBoxImageUnChecked = My.Resources.off_24
        chkTettoGiardino.CheckBoxImageChecked = My.Resources.on_24
        chkTettoGiardino.CheckBoxImageUnChecked = My.Resources.off_24
        Tooltip_CreaSuper(cmbIsolante, "CAPPOTTO", "Tipo di isolante usato per applicare un cappotto", Nothing)
        Tooltip_CreaSuper(cmbPosIsolante, "POSIZIONE ISOLANTE", "Posizione dell'isolante", Nothing)
        Tooltip_CreaSuper(cmbColore, "COLORE", "Colore esterno del tetto", Nothing)
        Tooltip_CreaSuper(chkCAM, "CAM", "Spunta se i materiali rispettano i criteri CAM", Nothing)
        Tooltip_CreaSuper(chkCambiaColore, "COLORE", "Spunta se l'applicazione del cappotto cambia il colore", Nothing)
        Tooltip_CreaSuper(txtNome, "NOME", "Nome della struttura", Nothing)
        Tooltip_CreaSuper(chkTettoGiardino, "TETTO GIARDINO", "Decide se è un tetto giardino o tetto verde", Nothing)
        Tooltip_CreaSuper(cmbVerso, "VERSO DI DISPERSIONE", "Indica il verso di dispersione della struttura", Nothing)
    End Sub

    ''' <summary>
    ''' Set only while Mostra loads values. It makes Registra return at once, so the change events
    ''' raised by filling the controls do not save blank or partial data.
    ''' </summary>
    Private pEsci As Boolean
    Public Sub Registra()
        On Error Resume Next
        If pEsci Then Exit Sub
        If Struttura Is Nothing Then Exit Sub
        Struttura.Codice = txtNome.Text
        Struttura.Verso = cmbVerso.Text
        ' Eight fields in a fixed order: insulation, position, colour, CAM, colour change, green
        ' roof, green-roof type and substrate. An empty combo saves -1, so a typical result is
        ' "2;0;-1;1;0;0;-1;-1".
        Dim s = String.Join(";", {cmbIsolante.SelectedIndex.ToString, cmbPosIsolante.SelectedIndex.ToString, cmbColore.SelectedIndex.ToString})
        s = If(Me.chkCAM.Checked, s & ";1", s & ";0")
        s = If(Me.chkCambiaColore.Checked, s & ";1", s & ";0")
        s = If(Me.chkTettoGiardino.Checked, s & ";1", s & ";0")
        s = s & ";" & cmbTettoVerde.SelectedIndex.ToString
        s = s & ";" & cmbSubStrato.SelectedIndex.ToString
        Struttura.Proprietà.Dizionario = s
        ' Makes ig1 work on this structure, rebuild its selection list and recompute wall
        ' intersections, so the drawing follows the new values.
        ig1.StrutturaCorrente = Struttura
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Modificato = False
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        btnStruttura.SubItems.Clear()
        Dim s As New clStrutture
        s.Carica("solai")
        For i = 0 To s.Count - 1
            Dim st As clStruttura = s(i)
            ' The Tag holds the database id, which Mostra later matches against Struttura.idDb.
            Dim b As New DevComponents.DotNetBar.ButtonItem("btn" & st.id.ToString, st.Nome)
            b.Tag = st.id
            ' The Name carries the thickness after a "|" so that premutoClick can read it back
            ' without looking up the archive again.
            b.Name = "b|" & st.Spessore.ToString
            btnStruttura.SubItems.Add(b)
            AddHandler b.Click, AddressOf premutoClick
        Next
        Mostra()
        Modificato = False
    End Sub
    Private Sub premutoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim F As DevComponents.DotNetBar.ButtonItem = sender
        Struttura.idDb = F.Tag
        ' The archive thickness is divided by 100, so a Name of "b|30" sets Spessore to 0.3.
        Struttura.Spessore = CSng(F.Name.Split("|"c)(1))
        Struttura.Spessore /= 100.0F
        btnStruttura.Text = F.Text
        RaiseEvent Aggiorna(Struttura, New EventArgs)
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        ' Reset and the assignments below fire the change handlers. pEsci keeps those handlers
        ' from saving until loading ends.
        pEsci = True
        Reset()
        Dim c As Integer = Struttura.idDb
        txtNome.Text = Struttura.Codice
        cmbVerso.Text = Struttura.Verso
        'Tipo struttura
        For j As Integer = 0 To btnStruttura.SubItems.Count - 1
            If TypeOf btnStruttura.SubItems(j) Is DevComponents.DotNetBar.ButtonItem Then
                Dim B As DevComponents.DotNetBar.ButtonItem = btnStruttura.SubItems(j)
                ' Shows the name of the archive entry whose id equals the structure's idDb. If no
                ' entry matches, the button text is left unchanged.
                If B.Tag = c Then
                    btnStruttura.Text = B.Text
                    Exit For
                End If
            End If
        Next
        ' Positions are read in the same order Registra wrote them. Each index string is converted
        ' to an integer when it is assigned to SelectedIndex.
        Dim a = Struttura.Proprietà.Dizionario.Split(";"c)
        If a IsNot Nothing AndAlso a.Length > 2 Then
            cmbIsolante.SelectedIndex = a(0)
            cmbPosIsolante.SelectedIndex = a(1)
            cmbColore.SelectedIndex = a(2)
            chkCAM.Checked = (a(3) = "1")
            chkCambiaColore.Checked = (a(4) = "1")
            chkTettoGiardino.Checked = (a(5) = "1")
            cmbTettoVerde.SelectedIndex = a(6)
            cmbSubStrato.SelectedIndex = a(7)
        End If
        pEsci = False
    End Sub
    ''' <summary>
    ''' Checks only the text box, the menu button and the combos; the check boxes are not tested.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If txtNome.Focused Then Return True
        If btnStruttura.Focused Then Return True
        If cmbIsolante.Focused Then Return True
        If cmbPosIsolante.Focused Then Return True
        If cmbColore.Focused Then Return True
        If cmbVerso.Focused Then Return True
        If cmbSubStrato.Focused Then Return True
        If cmbTettoVerde.Focused Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Clears the fields but leaves the structure-type button text as it is.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbIsolante.SelectedIndex = -1
        cmbPosIsolante.SelectedIndex = -1
        cmbColore.SelectedIndex = -1
        chkCAM.Checked = False
        chkCambiaColore.Checked = False
        chkTettoGiardino.Checked = False
        cmbSubStrato.SelectedIndex = -1
        cmbTettoVerde.SelectedIndex = -1
        cmbVerso.SelectedIndex = -1
    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Modificato = True
    End Sub
    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        Registra()
    End Sub
    ''' <summary>
    ''' A single handler serves all six combos, so any combo change also saves the whole control.
    ''' </summary>
    Private Sub cmbIsolante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIsolante.SelectedIndexChanged, cmbPosIsolante.SelectedIndexChanged, cmbColore.SelectedIndexChanged, cmbVerso.SelectedIndexChanged, cmbTettoVerde.SelectedIndexChanged, cmbSubStrato.SelectedIndexChanged
        On Error Resume Next
        'Gestione Isolante
        Dim s As Boolean = cmbIsolante.SelectedIndex > 0
        cmbPosIsolante.Enabled = s
        chkCAM.Enabled = s
        chkCambiaColore.Enabled = s
        ' The colour is editable only when insulation is chosen and the colour-change box is
        ' ticked.
        cmbColore.Enabled = s And chkCambiaColore.Checked
        Registra()
    End Sub

    Private Sub chkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkTettoGiardino.CheckedChanged, chkCambiaColore.CheckedChanged, chkCAM.CheckedChanged
        On Error Resume Next
        Dim s As Boolean = cmbIsolante.SelectedIndex > 0
        s = s And chkCambiaColore.Checked
        cmbColore.Enabled = s
        ' The green-roof type and substrate combos are enabled only when the green-roof box is
        ' ticked.
        cmbSubStrato.Enabled = chkTettoGiardino.Checked
        cmbTettoVerde.Enabled = chkTettoGiardino.Checked
        Registra()
    End Sub
    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' Saves this structure first, then copies its direction and packed properties to every
    ''' selected ceiling. Names and structure type are not copied.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Registra()
        ig1.StrutturaCorrente = Struttura
        ig1.Modifica_CostruisciElencoSelezionate()
        For Each Pannello As Struttura In ig1.listaOggettiSelezionati
            If Pannello.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.soffitto Then
                Pannello.Verso = Struttura.Verso
                Pannello.Proprietà.Dizionario = Struttura.Proprietà.Dizionario
            End If
        Next
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        RaiseEvent Aggiorna(Struttura, New EventArgs)
    End Sub
    ''' <summary>
    ''' Style listeners are notified only for this committed change of the insulation combo, not for
    ''' other combos or for values set in code.
    ''' </summary>
    Private Sub cmbIsolante_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIsolante.SelectionChangeCommitted
        RaiseEvent AggiornaStile(Me, e)
    End Sub

End Class
