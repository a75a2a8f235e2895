' A dialog edits one room of an installation: its unit, zone, power, air changes, temperatures,
' area, volume and snap distance. The constructors keep the installation and level GUID and fill
' the unit combo with that level's units. When a room is given, Mostra copies its values into the
' controls. On OK, Registra runs ControlliCampi and then writes the controls back into
' istanzaLocale, resolving the unit name to a stored or new unit GUID. The form only hides, with
' DialogResult OK or Cancel, so istanzaLocale stays readable afterwards, and choosing a unit
' reloads the zone combo with that unit's distinct zone names.
Namespace TERMOLOG.Impianti
Public Class frmEdificio_Locale
    Private pImpianto As TERMOLOG.Archivi.clImpianto2
    Private _istanzaLocale As TERMOLOG.Archivi.clLocaleImpianti
    Public Property istanzaLocale() As TERMOLOG.Archivi.clLocaleImpianti
        Get
            Return _istanzaLocale
        End Get
        Set(ByVal value As TERMOLOG.Archivi.clLocaleImpianti)
            _istanzaLocale = value
        End Set
    End Property
    Private pNomeLocale As String
    Public Property NomeLocale() As String
        Get
            Return pNomeLocale
        End Get
        Set(ByVal value As String)
            pNomeLocale = value
        End Set
    End Property
    Private pGUIDLivello As String

    ''' <summary>
    ''' No room is passed here, so istanzaLocale has to be set through the property before Load
    ''' runs, because Mostra and Registra read and write it.
    ''' </summary>
    Sub New(ByVal ImpiantoDaCalcolare As TERMOLOG.Archivi.clImpianto2, ByVal _GUIDLivello As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pImpianto = ImpiantoDaCalcolare
        pGUIDLivello = _GUIDLivello
        initForm()
    End Sub
    Sub New(ByVal _Locale As TERMOLOG.Archivi.clLocaleImpianti, ByVal ImpiantoDaCalcolare As TERMOLOG.Archivi.clImpianto2, ByVal _GUIDLivello As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pImpianto = ImpiantoDaCalcolare
        istanzaLocale = _Locale
        pGUIDLivello = _GUIDLivello
        initForm()
        ' Mostra runs again at Load, after AutoCompleto; when istanzaLocale is Nothing every
        ' statement in it raises an error that On Error Resume Next skips, so nothing is copied.
        Mostra()
        LogicalTipBox1.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000019_Impianti_potenza", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp())
    End Sub
    Private Sub frmLocale_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtLocale.Focus()
    End Sub
    'Converte la virgola o il punto nel separatore decimale
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Key codes 46 and 44 are the period and the comma; either one is swapped for Sep_Dec, so
        ' typing "3.5" or "3,5" gives text that CSng in Registra parses under the same separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
        End If
    End Sub
    Private Sub frmLocale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' This text survives only when Mostra has no room to copy; otherwise
        ' istanzaLocale.NomeLocale overwrites it a line later.
        If NomeLocale <> "" Then
            txtLocale.Text = NomeLocale
        End If
        AutoCompleto()
        Mostra()
    End Sub
    Private Sub frmEdificio_Locale_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtLocale.Focus()
    End Sub
    ''' <summary>
    ''' Selecting the whole content on focus makes the first keystroke replace the formatted number
    ''' instead of appending to it.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNRicambiAria.GotFocus, txtTEsterna.GotFocus, _
            txtTInterna.GotFocus, txtVolume.GotFocus, txtWatt.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub
    Private Sub initForm()
        On Error Resume Next
        'Carico gli UI già aggiunti
        txtUnita.BeginUpdate()
        ' The values are rooms, each carrying a Unita, and the combo shows that property through
        ' DisplayMember, so one item appears per entry returned for the level.
        Dim hUI As Dictionary(Of String, TERMOLOG.Archivi.clLocaleImpianti) = pImpianto.GetUI(pGUIDLivello)
        For Each item As KeyValuePair(Of String, TERMOLOG.Archivi.clLocaleImpianti) In hUI
            txtUnita.Items.Add(item.Value)
        Next
        txtUnita.DisplayMember = "Unita"
        txtUnita.EndUpdate()

        'Se la collezione UI è vuota metto la ComboBox in modalità manuale
        Dim vuoto As Boolean = txtUnita.Items.Count > 0
        txtUnita.DropDownStyle = IIf(vuoto, ComboBoxStyle.DropDownList, ComboBoxStyle.Simple)
        txtZona.DropDownStyle = txtUnita.DropDownStyle
    End Sub
    Private Sub Mostra()
        On Error Resume Next

        txtDistanzaDalPerimetro.Value = istanzaLocale.DistanzaSnap
        chkDistanzaDaBordo.Checked = istanzaLocale.HaDistanzaSnap
        ' The area and volume labels appear only for rooms whose GUIDGrafica is non-empty.
        lblArea.Visible = istanzaLocale.GUIDGrafica <> ""
        lblVol.Visible = istanzaLocale.GUIDGrafica <> ""
        txtLocale.Text = istanzaLocale.NomeLocale
        'il testo nella combo viene insertio dopo che la combo viene caricata
        txtUnita.Text = istanzaLocale.Unita
        txtZona.Text = istanzaLocale.NomeZona
        ' Format uses the current culture's group separator, so a power of 1234.6 shows as "1,235"
        ' under a comma-grouping culture, and CSng in Registra reads it back as 1235.
        txtWatt.Text = Format(istanzaLocale.Watt, "#,##0")
        txtNRicambiAria.Text = Format(istanzaLocale.NRicambiAria, "#,##0.0")
        txtTEsterna.Text = Format(istanzaLocale.TempEsterna, "#,##0.0")
        txtTInterna.Text = Format(istanzaLocale.TempInterna, "#,##0.0")
        TextBox1.Text = Format(istanzaLocale.Area, "#,##0.0")
        txtVolume.Text = Format(istanzaLocale.Volume, "#,##0.0")
        chkImportato.Checked = istanzaLocale.Importato
        Panel1.Enabled = Not chkImportato.Checked
        ' A room without a unit gets the first listed unit selected, which fires
        ' SelectedIndexChanged and fills the zone combo for it.
        If istanzaLocale.Unita = "" Then
            If txtUnita.Items.Count > 0 Then
                If txtUnita.SelectedIndex = -1 Then txtUnita.SelectedIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False only when ControlliCampi rejects a field; in that case istanzaLocale is left
    ''' untouched.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        If ControlliCampi() = False Then
            Return False
        End If
        istanzaLocale.DistanzaSnap = txtDistanzaDalPerimetro.Value
        istanzaLocale.HaDistanzaSnap = chkDistanzaDaBordo.Checked
        istanzaLocale.NomeLocale = txtLocale.Text
        'Se il combo è in modalità manuale leggo il nome della zona dalla combo, altrimenti dalla proprietà Text (potrebbe non essere un elemento della lista)
        If txtZona.DropDownStyle = ComboBoxStyle.Simple Then
            If txtZona.Text <> "" Then
                istanzaLocale.NomeZona = txtZona.Text
            Else
                ' An empty zone in manual mode falls back to the default NomeZona held by
                ' collLocali.
                istanzaLocale.NomeZona = pImpianto.collLocali.NomeZona
            End If

        Else
            istanzaLocale.NomeZona = txtZona.Text
        End If
        'Se il combo è in modalità manuale leggo il nome dell'unità dalla combo, altrimenti dalla proprietà Text (potrebbe non essere un elemento della lista)
        Dim AOut1 As String
        Dim AOut2 As String
        If txtZona.DropDownStyle = ComboBoxStyle.Simple Then
            If txtUnita.Text <> "" Then
                AOut1 = txtUnita.Text
            Else
                AOut1 = pImpianto.collLocali.NomeUnita
            End If
            istanzaLocale.Unita = AOut1
            ' In manual mode the typed name is never looked up, so every save here gives the room
            ' a fresh unit GUID.
            istanzaLocale.GUIDUnita = Guid.NewGuid.ToString
        Else
            AOut1 = txtUnita.Text
            ' GetUI may replace AOut1, either with the stored spelling of a matching unit or with
            ' the default unit name, and it also returns the GUID to assign.
            GetUI(AOut1, AOut2)
            istanzaLocale.Unita = AOut1
            istanzaLocale.GUIDUnita = AOut2
        End If
        ' The numeric fields are known to hold numbers or a 0 written by ControlliCampi, so these
        ' conversions get parseable text.
        istanzaLocale.Watt = CSng(txtWatt.Text)
        istanzaLocale.NRicambiAria = CSng(txtNRicambiAria.Text)
        istanzaLocale.TempEsterna = CSng(txtTEsterna.Text)
        istanzaLocale.TempInterna = CSng(txtTInterna.Text)
        istanzaLocale.Volume = CSng(txtVolume.Text)
        ' salva l'ultimo valore impostato per l'altezza
        Global.My.Settings.AtezzaMedia = txtVolume.Text

        istanzaLocale.Importato = chkImportato.Checked
        Return True
    End Function
    ''' <summary>
    ''' The search runs over every room in collLocali, not only this level, and compares
    ''' case-insensitively: typing "appartamento a" when a room has "Appartamento A" returns that
    ''' stored spelling and its GUIDUnita. With no match, the name becomes collLocali.NomeUnita and
    ''' a new GUID is created; the result reports whether a match was found.
    ''' </summary>
    Private Function GetUI(ByRef nome As String, ByRef guidUnita As String) As Boolean
        On Error Resume Next

        For i As Integer = 0 To pImpianto.collLocali.Count - 1
            If String.Equals(pImpianto.collLocali(i).Unita, nome, StringComparison.CurrentCultureIgnoreCase) Then
                'Inserita Unita' esistente
                nome = pImpianto.collLocali(i).Unita
                guidUnita = pImpianto.collLocali(i).GUIDUnita
                Return True
            End If
        Next
        nome = pImpianto.collLocali.NomeUnita
        guidUnita = Guid.NewGuid.ToString
        Return False
    End Function
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and focuses the
    ''' field. Empty numeric fields are filled with zero rather than rejected, and Exit Function
    ''' returns Ris while it is still False.
    ''' </summary>
    Private Function ControlliCampi() As Boolean
        Dim Ris As Boolean = False


        ' A unit is required only in list mode; in manual mode an empty unit is later replaced by
        ' the default name.
        If txtUnita.DropDownStyle = ComboBoxStyle.DropDownList AndAlso txtUnita.Text.Trim = "" Then
            MsgBox("Seleziona o aggiungi l'unità immobiliare", MsgBoxStyle.Information, My.Resources.Attenzione0)

            txtUnita.Focus()

        ElseIf txtLocale.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_locale, MsgBoxStyle.Information, My.Resources.Attenzione0)

            txtLocale.Focus()

        Else

            Dim indice As Integer

            ' A result above zero is treated as the position of an invalid character and is shown
            ' in the message, for example "position 4".
            indice = TERMOLOG.Archivi.ClGlobal.controllaCaratteriVietati(Trim(Me.txtLocale.Text), False)

            If indice > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & indice & My.Resources._del_nome_del_locale, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)

                txtLocale.Focus()
                Return False
            End If

            If Me.txtZona.Text <> "" Then
                indice = TERMOLOG.Archivi.ClGlobal.controllaCaratteriVietati(Trim(Me.txtZona.Text), False)

                If indice > 0 Then
                    MsgBox(My.Resources.Carattere_non_valido_alla_posi & indice & My.Resources._del_nome_della_zona, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)

                    txtZona.Focus()
                    Return False
                End If
            End If

            If txtWatt.Text = "" Then
                txtWatt.Text = Format(0, "#,##0.00")

            ElseIf Not IsNumeric(txtWatt.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe0, MsgBoxStyle.Information, My.Resources.Attenzione0)

                txtWatt.Focus()

                Exit Function
            End If

            If txtNRicambiAria.Text = "" Then
                txtNRicambiAria.Text = Format(0, "#,##0.0")

            ElseIf Not IsNumeric(txtNRicambiAria.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe1, MsgBoxStyle.Information, My.Resources.Attenzione0)

                txtNRicambiAria.Focus()

                Exit Function
            End If

            If txtTEsterna.Text = "" Then
                txtTEsterna.Text = Format(0, "#,##0.0")

            ElseIf Not IsNumeric(txtTEsterna.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe2, MsgBoxStyle.Information, My.Resources.Attenzione0)

                txtTEsterna.Focus()

                Exit Function
            End If

            If txtTInterna.Text = "" Then
                txtTInterna.Text = Format(0, "#,##0.0")

            ElseIf Not IsNumeric(txtTInterna.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe3, MsgBoxStyle.Information, My.Resources.Attenzione0)

                txtTInterna.Focus()

                Exit Function
            End If

            If txtVolume.Text = "" Then
                txtVolume.Text = Format(0, "#,##0.00")

            ElseIf Not IsNumeric(txtVolume.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe4, MsgBoxStyle.Information, My.Resources.Attenzione0)

                txtVolume.Focus()

                Exit Function
            End If

            Ris = True
        End If
        Return Ris

    End Function

    ''' <summary>
    ''' Every non-empty zone name of every room is added to the zone box's autocomplete list, so
    ''' names from other units and levels are suggested too.
    ''' </summary>
    Private Sub AutoCompleto()
        On Error Resume Next

        For i As Integer = 0 To pImpianto.collLocali.Count - 1
            If pImpianto.collLocali(i).NomeZona <> "" Then
                txtZona.AutoCompleteCustomSource.Add(pImpianto.collLocali(i).NomeZona)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hide leaves the form undisposed, so its room and field values remain available once the
    ''' modal call returns.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click

        If Registra() = False Then
            Exit Sub
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub butAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnnulla.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Opens the municipality dialog prefilled with the installation's municipality and design
    ''' outdoor temperature. On OK both are stored on the installation, and the temperature is
    ''' copied into the outdoor field with one decimal, so -5 shows as "-5.0".
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Dim frmN As New frmComune


        frmN.cmbComune.Text = pImpianto.Impianto_Comune
        frmN.txtTProg.Text = pImpianto.TempEsternaProgetto.ToString("0.0")

        If frmN.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            pImpianto.Impianto_Comune = frmN.cmbComune.Text
            pImpianto.TempEsternaProgetto = frmN.txtTProg.Text
            txtTEsterna.Text = pImpianto.TempEsternaProgetto.ToString("0.0")
        End If
        ' Forms shown with ShowDialog are not disposed on close, so this call releases it.
        frmN.Dispose()
    End Sub

    ''' <summary>
    ''' An imported room keeps Panel1 disabled, matching the state Mostra sets on load.
    ''' </summary>
    Private Sub chkImportato_CheckedChanged(sender As Object, e As EventArgs) Handles chkImportato.CheckedChanged
        Panel1.Enabled = Not chkImportato.Checked
    End Sub

    Private Sub chkDistanzaDaBordo_CheckedChanged(sender As Object, e As EventArgs) Handles chkDistanzaDaBordo.CheckedChanged
        On Error Resume Next
        Label44.Visible = chkDistanzaDaBordo.Checked
        txtDistanzaDalPerimetro.Visible = chkDistanzaDaBordo.Checked
    End Sub

    ''' <summary>
    ''' Zones come from the level and the selected unit's GUID. Repeated names are skipped, so rooms
    ''' in zones "Giorno", "Giorno" and "Notte" give two items. When no zone exists, setting index 0
    ''' raises an error that On Error Resume Next passes over, so EndUpdate still runs.
    ''' </summary>
    Private Sub txtUnita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtUnita.SelectedIndexChanged
        On Error Resume Next
        txtZona.BeginUpdate()
        txtZona.Items.Clear()
        Dim guidUnita As String = CType(txtUnita.SelectedItem, TERMOLOG.Archivi.clLocaleImpianti).GUIDUnita
        Dim hz As Dictionary(Of String, TERMOLOG.Archivi.clLocaleImpianti) = pImpianto.GetZone(pGUIDLivello, guidUnita)
        'collezione di controllo usata per visualizzare soltanto nomi unici
        Dim nomiunici As New List(Of String)
        For Each item As KeyValuePair(Of String, TERMOLOG.Archivi.clLocaleImpianti) In hz
            If nomiunici.Contains(item.Value.NomeZona) Then Continue For
            txtZona.Items.Add(item.Value)
            nomiunici.Add(item.Value.NomeZona)
        Next
        txtZona.DisplayMember = "NomeZona"
        txtZona.SelectedIndex = 0
        txtZona.EndUpdate()
    End Sub

End Class
End Namespace
