' Edits a charging-point element (a Struttura whose IsColonnina is true) through a user control.
' Assigning Oggetto either raises the no-selection panel or fills the fields through Mostra. A
' text box losing focus, a committed combo choice, the photo checkbox or the angle spinner each
' calls Registra. Registra writes the name, the angle and a semicolon-separated property string
' back to the element, then asks ig1 to rebuild its selection list and recompute wall
' intersections. pEsci is true only while Mostra fills the fields, so Registra saves nothing
' during loading.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici
Public Class ctrUtilizzatore_Colonnina

    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)

    Private pOggetto As Struttura
    Private pEsci As Boolean
    Public ig1 As TERMOLOG.IG.IG

    Public Property Oggetto() As Struttura
        Get
            Return pOggetto
        End Get
        Set(ByVal value As Struttura)


            pOggetto = value

            ' For a null or non-charging-point element the panel covers the control and nothing is
            ' loaded, so the fields keep their earlier values underneath.
            If pOggetto Is Nothing OrElse Not pOggetto.IsColonnina Then

                Me.CtrNoSelezione1.BringToFront()
                Me.CtrNoSelezione1.Visible = True
            Else
                Me.CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        Me.CtrNoSelezione1.Visible = False
        ' The panel starts hidden and, once shown, fills the whole control.
        Me.CtrNoSelezione1.Dock = DockStyle.Fill

        Tooltip.Tooltip_CreaSuper(txtNome, "NOME", "Nome della colonnina", Nothing)
        Tooltip.Tooltip_CreaSuper(Me.txtCapacita, "CAPACITÀ", "Capacità della batteria in kWh", Nothing)
        Tooltip.Tooltip_CreaSuper(txtAutonomia, "AUTONOMIA AUTO", "Autonomia di percorrenza in km", Nothing)
        Tooltip.Tooltip_CreaSuper(txtMedia, "PERCORRENZA MEDIA", "Percorrenza media giornaliera", Nothing)
        Tooltip.Tooltip_CreaSuper(cmbTipoRicarica, "TIPO DI COLONNINA", "Tipo di colonnina", Nothing)
        Tooltip.Tooltip_CreaSuper(cmbStato, "STATO", "Stato della colonnina", Nothing)
    End Sub

    Public Sub Registra()
        On Error Resume Next
        ' Mostra sets pEsci while it fills the controls, so the change events it fires do not
        ' write the previous element's values into this one.
        If Oggetto Is Nothing OrElse pEsci Then Exit Sub

        ig1.StrutturaCorrente = Oggetto

        Oggetto.Codice = txtNome.Text
        Oggetto.Angolo = NumericUpDown1.Value

        Dim stmp As String = ""
        ' A non-numeric box is reset to "0" in place, so the conversions below succeed and the
        ' user sees what was stored.
        If Not IsNumeric(txtCapacita.Text) Then
            txtCapacita.Text = "0"
        End If
        If Not IsNumeric(txtAutonomia.Text) Then
            txtAutonomia.Text = "0"
        End If
        If Not IsNumeric(txtMedia.Text) Then
            txtMedia.Text = "0"
        End If

        ' Layout: type index; state index; capacity; autonomy; mean distance; photo flag. Str
        ' always writes a period as the decimal point and a leading space for non-negative values,
        ' hence Trim. For example, type 2, state 0, capacity 40.5, autonomy 300, mean 45 and photo
        ' checked give "2;0;40.5;300;45;1".
        stmp &= cmbTipoRicarica.SelectedIndex.ToString & ";"
        stmp &= cmbStato.SelectedIndex.ToString & ";"
        stmp &= Str(CType(txtCapacita.Text, Double)).Trim & ";"
        stmp &= Str(CType(txtAutonomia.Text, Double)).Trim & ";"
        stmp &= Str(CType(txtMedia.Text, Double)).Trim & ";"
        stmp &= IIf(chkFoto.Checked, "1", "0")

        'PROPRIETÀ
        pOggetto.Proprietà.Dizionario = stmp

        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        ' Cleared after saving; the text handler sets it again on the next edit.
        Modificato = False
    End Sub
    Public Sub New_Load()
        Mostra()
        Modificato = False
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        If Oggetto Is Nothing Then Exit Sub
        pEsci = True

        txtNome.Text = Oggetto.Codice

        Dim s() As String
        ' Because of On Error Resume Next, a short string leaves the remaining fields as they
        ' were; an empty one shows the defaults.
        s = pOggetto.Proprietà.Dizionario.Split(";")
        ' The defaults clear both combos, zero the three numbers and uncheck the photo box.
        If String.IsNullOrEmpty(pOggetto.Proprietà.Dizionario) Then s = "-1;-1;0;0;0;0".Split(";"c)

        cmbTipoRicarica.SelectedIndex = s(0)
        cmbStato.SelectedIndex = s(1)

        ' Val reads the period-separated numbers that Str wrote in Registra.
        txtCapacita.Text = Val(s(2))
        txtAutonomia.Text = Val(s(3))
        txtMedia.Text = Val(s(4))
        ' Setting Checked or Value raises the change events; pEsci keeps their Registra from saving.
        chkFoto.Checked = IIf(Val(s(5)) = 1, True, False)
        ' The state combo is editable only when the project's Sostenibilita_TipoIntervento is
        ' true.
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento


        NumericUpDown1.Value = Oggetto.Angolo
        pEsci = False

    End Sub
    ''' <summary>
    ''' True only when the name box has focus.
    ''' </summary>
    Public Function hafocus() As Boolean
        If txtNome.Focused Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Clears the name, type and number fields; the state, photo box and angle are left unchanged,
    ''' and the text changes set Modificato.
    ''' </summary>
    Public Sub Reset()
        txtNome.Text = ""
        cmbTipoRicarica.SelectedIndex = -1
        txtAutonomia.Text = ""
        txtCapacita.Text = ""
        txtMedia.Text = ""
    End Sub
    Public Modificato As Boolean

    ''' <summary>
    ''' Typing only marks the control as modified; the values are saved on LostFocus, not on each
    ''' keystroke.
    ''' </summary>
    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtAutonomia.TextChanged, txtCapacita.TextChanged, txtMedia.TextChanged
        Modificato = True
    End Sub

    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus, txtAutonomia.LostFocus, txtCapacita.LostFocus, txtMedia.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        Me.CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a choice made by the user, not when Mostra sets
    ''' SelectedIndex.
    ''' </summary>
    Private Sub SelectionChangeCommitted_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoRicarica.SelectionChangeCommitted, cmbStato.SelectionChangeCommitted


        Registra()

    End Sub

    Private Sub chkFoto_CheckedChanged(sender As Object, e As EventArgs) Handles chkFoto.CheckedChanged
        Registra()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Registra()
    End Sub
End Class
