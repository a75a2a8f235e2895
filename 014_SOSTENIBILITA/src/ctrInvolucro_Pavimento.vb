' A WinForms control for editing a floor structure: assigning Struttura either shows the
' CtrNoSelezione1 panel or fills the fields through Mostra. Edits made in the name box, combo
' boxes and check boxes are written back by Registra. Registra packs the insulation, position,
' colour and two flags into a semicolon-separated string in Proprietà.Dizionario, then asks ig1 to
' rebuild its selection and recompute wall intersections. New_Load fills the structure menu from
' the "solai" archive, and picking an entry sets idDb and Spessore and raises Aggiorna. Registra
' and the link handler both use ig1, so the caller must assign it.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports TERMOLOG.IG
Public Class ctrInvolucro_Pavimento

    ''' <summary>
    ''' Set to True by typing in txtNome, and set back to False by Registra and New_Load.
    ''' </summary>
    Public Modificato As Boolean

    Public Event Chiudi(sender As Object, e As EventArgs)
    Public Event AggiornaStile(sender As Object, e As EventArgs)
    Public Event Aggiorna(sender As Object, e As EventArgs)

    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    ''' <summary>
    ''' Nothing, or a structure whose IsPavimento is False, brings the no-selection panel to the
    ''' front. A floor hides the panel and loads its values through Mostra. The value is stored in
    ''' both cases.
    ''' </summary>
    Public Property Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Get
            Return pOggetto
        End Get

        Set(value As TERMOLOG.Archivi.ElementiGrafici.Struttura)

            pOggetto = value

            If pOggetto Is Nothing OrElse pOggetto.IsPavimento = False Then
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


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    ''' <summary>
    ''' The item order of the three combo boxes matters, because Registra stores their SelectedIndex
    ''' values. Index 0 of cmbIsolante means no insulation, and the handlers then disable the other
    ''' insulation fields.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        cmbIsolante.Items.AddRange(New String() {"Nessun cappotto", "Lana di roccia",
                                               "Lana di vetro", "Lana di legno", "Polistirene espanso",
                                               "Sughero naturale", "Calcestruzzo aerato autoclavato",
                                               "Isolanti riflettenti"})
        cmbPosIsolante.Items.AddRange(New String() {"Esterno", "Interno", "Insufflaggio"})
        cmbColore.Items.AddRange(New String() {"Chiaro", "Medio", "Scuro"})


        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill


        chkCAM.CheckBoxImageChecked = My.Resources.Resources.on_24
        chkCAM.CheckBoxImageUnChecked = My.Resources.Resources.off_24

        chkCambiaColore.CheckBoxImageChecked = My.Resources.Resources.on_24
        chkCambiaColore.CheckBoxImageUnChecked = My.Resources.Resources.off_24

        Tooltip_CreaSuper(cmbIsolante, "CAPPOTTO", "Tipo di isolante usato per applicare un cappotto", Nothing)
        Tooltip_CreaSuper(cmbPosIsolante, "POSIZIONE ISOLANTE", "Posizione dell'isolante", Nothing)
        Tooltip_CreaSuper(cmbColore, "COLORE", "Colore esterno del pavimento", Nothing)
        Tooltip_CreaSuper(chkCAM, "CAM", "Spunta se i materiali rispettano i criteri CAM", Nothing)
        Tooltip_CreaSuper(chkCambiaColore, "COLORE", "Spunta se l'applicazione del cappotto cambia il colore", Nothing)
        Tooltip_CreaSuper(txtNome, "NOME", "Nome della struttura", Nothing)
        Tooltip_CreaSuper(cmbVerso, "VERSO DI DISPERSIONE", "Indica il verso di dispersione della struttura", Nothing)

    End Sub
    ''' <summary>
    ''' True only while Mostra copies values into the controls. Setting those controls fires the
    ''' change handlers, and Registra returns at once so that half-loaded values are not written
    ''' back.
    ''' </summary>
    Dim pEsci As Boolean
    Public Sub Registra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        If pEsci Then Exit Sub

        Struttura.Codice = txtNome.Text
        Struttura.Verso = cmbVerso.Text

        ' Example: insulation 2, position 0, no colour (-1), CAM checked and colour change
        ' unchecked. The join gives "2;0;-1", then ";1" and ";0" are appended, which gives
        ' "2;0;-1;1;0".
        Dim s As String = String.Join(";",
            {cmbIsolante.SelectedIndex.ToString,
            cmbPosIsolante.SelectedIndex.ToString,
            cmbColore.SelectedIndex.ToString})
        If chkCAM.Checked Then s &= ";1" Else s &= ";0"
        If chkCambiaColore.Checked Then s &= ";1" Else s &= ";0"
        Struttura.Proprietà.Dizionario = s

        ' After the values are stored, ig1 is pointed at this structure and its selection list is
        ' rebuilt before the intersections between walls are recomputed.
        ig1.StrutturaCorrente = Struttura
        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        Modificato = False

    End Sub
    Public Sub New_Load()
        On Error Resume Next
        btnStruttura.SubItems.Clear()
        ' Each archive entry becomes a menu button. Its Tag holds the id, and its Name carries the
        ' thickness after "b|", which premutoClick reads back.
        Dim l As New clStrutture
        l.Carica("solai")

        For a = 0 To l.Count - 1
            Dim s As clStruttura = l.Item(a)
            Dim b1 As New ButtonItem("btn" & s.id.ToString, s.Nome)
            b1.Tag = s.id
            b1.Name = "b|" & s.Spessore.ToString
            btnStruttura.SubItems.Add(b1)
            AddHandler b1.Click, AddressOf premutoClick
        Next

        Mostra()

        Modificato = False

    End Sub
    Private Sub premutoClick(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim b As ButtonItem = sender
        Struttura.idDb = b.Tag
        ' The thickness is the text after "|" in the button name, divided by 100 on the next line.
        ' For example, "b|30" gives 30 and then 0.3.
        Struttura.Spessore = b.Name.Split("|"c)(1)

        Struttura.Spessore /= 100

        btnStruttura.Text = b.Text

        RaiseEvent Aggiorna(Struttura, New EventArgs)

        Return


    End Sub
    ''' <summary>
    ''' Reset clears the fields first, so any value missing from the stored string shows as empty.
    ''' The structure menu caption is not cleared.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        pEsci = True
        Reset()

        Dim cod As Integer = Struttura.idDb
        txtNome.Text = Struttura.Codice
        cmbVerso.Text = Struttura.Verso

        ' The caption is taken from the button whose Tag equals idDb. If no button matches, the
        ' caption keeps its previous text.
        For a = 0 To btnStruttura.SubItems.Count - 1
            If TypeOf (btnStruttura.SubItems(a)) Is ButtonItem Then
                Dim b As ButtonItem = btnStruttura.SubItems(a)
                If b.Tag = cod Then
                    btnStruttura.Text = b.Text
                    Exit For
                End If

            End If
        Next

        If Struttura.Proprietà.Dizionario <> "" Then
            Dim valori = Struttura.Proprietà.Dizionario.Split(";"c)
            ' Parts are read by position, in the order Registra writes them: insulation, position,
            ' colour, CAM flag and colour-change flag.
            If valori IsNot Nothing AndAlso valori.Length > 2 Then
                cmbIsolante.SelectedIndex = valori(0)
                cmbPosIsolante.SelectedIndex = valori(1)
                cmbColore.SelectedIndex = valori(2)
                chkCAM.Checked = valori(3) = "1"
                chkCambiaColore.Checked = valori(4) = "1"
            End If
        End If

        pEsci = False

    End Sub
    ''' <summary>
    ''' Reports whether any of the text and combo fields or the structure menu has focus. The check
    ''' boxes are not tested.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If txtNome.Focused Then Return True
        If btnStruttura.Focused Then Return True
        If cmbIsolante.Focused Then Return True
        If cmbPosIsolante.Focused Then Return True
        If cmbColore.Focused Then Return True
        If cmbVerso.Focused Then Return True

        Return False
    End Function
    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbIsolante.SelectedIndex = -1
        cmbPosIsolante.SelectedIndex = -1
        cmbColore.SelectedIndex = -1
        chkCAM.Checked = False
        chkCambiaColore.Checked = False

        cmbVerso.SelectedIndex = -1

    End Sub
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Modificato = True

    End Sub

    ''' <summary>
    ''' Leaving the name box commits the edit through Registra.
    ''' </summary>
    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' A change in any of the four combo boxes re-evaluates which controls are enabled and then
    ''' registers. While Mostra runs, pEsci turns that Registra call into a no-op.
    ''' </summary>
    Private Sub cmbIsolante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cmbIsolante.SelectedIndexChanged, cmbPosIsolante.SelectedIndexChanged, cmbColore.SelectedIndexChanged,
        cmbVerso.SelectedIndexChanged

        On Error Resume Next
        ' Index 0 ("Nessun cappotto") and -1 (nothing selected) give False. Any other
        ' index gives True.
        Dim ok As Boolean = cmbIsolante.SelectedIndex > 0
        cmbPosIsolante.Enabled = ok

        chkCAM.Enabled = ok
        chkCambiaColore.Enabled = ok
        ' Colour can be edited only when an insulation other than "Nessun cappotto" is chosen and
        ' the colour-change box is checked.
        cmbColore.Enabled = ok And chkCambiaColore.Checked


        Registra()
    End Sub

    Private Sub chkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged, chkCambiaColore.CheckedChanged
        On Error Resume Next
        Dim ok As Boolean = cmbIsolante.SelectedIndex > 0
        ok = ok And chkCambiaColore.Checked
        cmbColore.Enabled = ok
        Registra()


    End Sub

    ''' <summary>
    ''' After registering and rebuilding the selection, this floor's Verso and Dizionario are copied
    ''' to every selected object of type pavimento. Codice, idDb and Spessore are not copied.
    ''' Intersections are then recomputed and Aggiorna is raised.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Registra()
        ig1.StrutturaCorrente = Struttura

        ig1.Modifica_CostruisciElencoSelezionate()

        For Each x In ig1.listaOggettiSelezionati
            If x.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.pavimento Then
                x.Verso = Struttura.Verso
                x.Proprietà.Dizionario = Struttura.Proprietà.Dizionario
            End If
        Next

        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        RaiseEvent Aggiorna(Struttura, New EventArgs)

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an item, so loading values in Mostra
    ''' or Reset does not raise AggiornaStile.
    ''' </summary>
    Private Sub cmbIsolante_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIsolante.SelectionChangeCommitted
        RaiseEvent AggiornaStile(Me, e)
    End Sub
End Class
