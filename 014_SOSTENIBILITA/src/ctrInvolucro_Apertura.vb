' Edits a window-type opening: its code, height above ground, shading and frame selections, and
' the window structure chosen from a drop-down filled from the "finestre" list. Assigning
' Struttura either shows the no-selection placeholder or fills the controls through Mostra. User
' edits are written back by Registra, which stores the two combo indexes in a semicolon-separated
' Dizionario string and has ig1 rebuild its selection list and recompute wall intersections. ig1
' must be assigned before any edit is registered, because errors inside Registra are skipped
' silently by On Error Resume Next.
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti

Public Class ctrInvolucro_Apertura

    Public Event Chiudi(sender As Object, e As System.EventArgs)
    Public Event AggiornaStile(sender As Object, e As System.EventArgs)
    Public Event Aggiorna(sender As Object, e As System.EventArgs)

    Private pOggetto As TERMOLOG.Archivi.ElementiGrafici.Struttura
    '
    ' schg
    '
    Public ig1 As TERMOLOG.IG.IG
    ''' <summary>
    ''' Set to True by typing in either text box, and reset to False after Registra and New_Load.
    ''' </summary>
    Public Modificato As Boolean
    '
    Private pEsci As Boolean
    '

    Sub New()
        ' Chiamata richiesta da Progettazione UI.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()
    End Sub

    ''' <summary>
    ''' The placeholder starts hidden and fills the whole control, so when the Struttura setter
    ''' shows it, it covers every editor.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill
        '
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(
            txtNome, "NOME",
            "Nome della struttura",
            Nothing
        )
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(
            txtHTerra, "ALTEZZA",
            "Altezza da terra dell'apertura",
            Nothing
        )
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(
            cmbSchermatura, "SCHERMATURA",
            "Tipo di schermatura presente",
            Nothing
        )
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(
            cmbSerramenti, "SERRAMENTO",
            "Seleziona un serramento fra quelli disponibili",
            Nothing
        )
    End Sub

    Public Sub Registra()
        On Error Resume Next
        ' pEsci is True while Mostra fills the controls. Setting SelectedIndex there fires
        ' SelectedIndexChanged, which calls Registra, and this guard stops half-filled controls
        ' from overwriting Struttura.
        If pEsci Then Exit Sub
        If Struttura Is Nothing Then Exit Sub
        '
        Struttura.Codice = txtNome.Text
        Struttura.HDaTerra = txtHTerra.Text
        '
        Dim d As String
        ' Dizionario always gets ten fields: the shading index, the frame index, then eight zeros.
        ' For example, shading 2 with frame 0 gives "2;0;0;0;0;0;0;0;0;0". A combo with nothing
        ' selected contributes "-1".
        d = cmbSchermatura.SelectedIndex.ToString
        d = d + ";" + cmbSerramenti.SelectedIndex.ToString
        d = d + ";" + "0" + ";" + "0" + ";" + "0"
        d = d + ";" + "0" + ";" + "0" + ";" + "0"
        d = d + ";" + "0" + ";" + "0"
        Struttura.Proprietà.Dizionario = d
        '
        Me.ig1.StrutturaCorrente = Struttura
        Me.ig1.Modifica_CostruisciElencoSelezionate()
        '
        Me.ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        '

        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' Clearing first keeps repeated loads from stacking duplicate items. Each item carries the
        ' structure id in Tag and "b|L|H" in Name, which premutoClick parses.
        btnStruttura.SubItems.Clear()
        Dim strutture As New clStruttureS
        strutture.Carica("finestre")
        For i = 0 To strutture.Count - 1
            Dim s As clStrutturaS = strutture(i)
            Dim b As New DevComponents.DotNetBar.ButtonItem("btn" + s.id.ToString, s.Nome)
            b.Tag = s.id
            b.Name = "b|" & s.L & "|" & s.H
            btnStruttura.SubItems.Add(b)
            AddHandler b.Click, AddressOf premutoClick
        Next
        Me.Mostra()
        Modificato = False
    End Sub

    Private Sub premutoClick(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim b As ButtonItem = sender
        Struttura.idDb = b.Tag
        ' Fields 1 and 2 of the Name are divided by 100. For example, "b|120|140" gives Lunghezza
        ' 1.2 and H 1.4. AreaFinestra is then computed from the Altezza and Larghezza properties.
        Struttura.Lunghezza = b.Name.Split(New Char() {"|"c})(1)
        Struttura.H = b.Name.Split(New Char() {"|"c})(2)
        Struttura.Lunghezza /= 100
        Struttura.H /= 100
        Struttura.AreaFinestra = Struttura.Altezza * Struttura.Larghezza
        btnStruttura.Text = b.Text
        '
        Me.Registra()
        RaiseEvent Aggiorna(Struttura, New System.EventArgs())
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If Struttura Is Nothing Then Exit Sub
        '
        pEsci = True
        ' Reset does not clear txtHTerra, but the next lines overwrite it together with txtNome.
        Reset()
        '
        Dim id As Integer = CInt(Struttura.idDb)
        txtNome.Text = Struttura.Codice
        txtHTerra.Text = Struttura.HDaTerra
        '
        For i = 0 To btnStruttura.SubItems.Count - 1
            If TypeOf btnStruttura.SubItems(i) Is ButtonItem Then
                Dim b As ButtonItem = btnStruttura.SubItems(i)
                If b.Tag = id Then
                    btnStruttura.Text = b.Text
                    Exit For
                End If
            End If
        Next
        '
        Dim s() As String = Struttura.Proprietà.Dizionario.Split(New Char() {";"c})
        ' At least three fields are needed before the first two indexes are restored. A
        ' non-numeric field makes CInt fail, and that error is skipped.
        If Not (s Is Nothing) AndAlso s.Length > 2 Then
            cmbSchermatura.SelectedIndex = CInt(s(0))
            cmbSerramenti.SelectedIndex = CInt(s(1))
        End If
        '
        pEsci = False
    End Sub

    ''' <summary>
    ''' Only the name box and the structure button count as having focus. The height box and the
    ''' combos do not.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If txtNome.Focused Then Return True
        If btnStruttura.Focused Then Return True
        Return False
    End Function

    ''' <summary>
    ''' The height text and the drop-down caption are left untouched.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        txtNome.Text = ""
        cmbSerramenti.SelectedIndex = -1
        cmbSchermatura.SelectedIndex = -1
    End Sub
    '
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Both text boxes commit their values when they lose focus, not on every keystroke.
    ''' </summary>
    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus, txtHTerra.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub cmbSchermatura_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSchermatura.SelectedIndexChanged
        Registra()
    End Sub

    Private Sub txtHTerra_TextChanged(sender As Object, e As EventArgs) Handles txtHTerra.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbSerramenti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSerramenti.SelectedIndexChanged
        Registra()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
       Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Copies the current shading/frame string and height above ground to every selected object
        ' of window-opening type, then recomputes the intersections once for all of them.
        Registra()
        '
        Me.ig1.StrutturaCorrente = Struttura
        Me.ig1.Modifica_CostruisciElencoSelezionate()
        For Each i In ig1.listaOggettiSelezionati
            If i.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA_FINESTRA Then
                i.Proprietà.Dizionario = Struttura.Proprietà.Dizionario
                i.HDaTerra = Struttura.HDaTerra
            End If
        Next
        '
        Me.ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        '
        RaiseEvent Aggiorna(Struttura, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for choices made by the user, so Mostra's programmatic
    ''' index changes never raise Aggiorna.
    ''' </summary>
    Private Sub cmbSchermatura_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbSchermatura.SelectionChangeCommitted
        RaiseEvent Aggiorna(Struttura, New System.EventArgs())
    End Sub

    Public Property Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Set(value As TERMOLOG.Archivi.ElementiGrafici.Struttura)
            pOggetto = value
            ' When the object is Nothing or not a window, Mostra is skipped and the hidden editors
            ' keep their previous values behind the placeholder.
            If pOggetto Is Nothing OrElse Not pOggetto.IsFinestra(False) Then
                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True
            Else
                CtrNoSelezione1.Visible = False
                Me.Mostra()
            End If
        End Set
        Get
            Return pOggetto
        End Get
    End Property

End Class
