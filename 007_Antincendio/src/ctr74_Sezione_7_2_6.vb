''' <summary>
''' Edits a fire-safety compilation section of kind CompilazioneSezione74_7_2_6 through check boxes,
''' a combo and a text field, two of which are paired with ctrDeroga panels. SettaSezione stores the
''' section, and ReLoad copies its values into the controls and loads both panels. Controlla copies
''' the controls back before the base check runs. Change handlers keep the panels' visibility and
''' the text field's enabled state in step with the current answers, and an unset tri-state value
''' always hides or disables.
''' </summary>
Public Class ctr74_Sezione_7_2_6
    Inherits ctrCompilazioneBase

    Private WithEvents chkComunicazione As CompilaCheckBox
    Private WithEvents chkSpettacolo As CompilaCheckBox
    Private WithEvents cmbAltriAmbienti As CompilaCombo
    Private WithEvents chkAperture As CompilaCheckBox
    Private WithEvents chkAltreModalita As CompilaCheckBox
    Private txtDescrizione As CompilaTesto
    Private derogaAltriAmbienti As ctrDeroga
    Private derogaAperture As ctrDeroga

    ''' <summary>
    ''' Section object bound by SettaSezione and shared by the two copy routines below.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_2_6

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkComunicazione = New CompilaCheckBox()
        chkComunicazione.Testo = "Comunicazione con il locale consumazione pasti"
        Me.Aggiungi(chkComunicazione)

        chkSpettacolo = New CompilaCheckBox()
        chkSpettacolo.Testo = "Comunicazione con locali di pubblico spettacolo"
        Me.Aggiungi(chkSpettacolo)

        cmbAltriAmbienti = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_2_6.TIPO_DISIMPEGNO))
        cmbAltriAmbienti.Testo = "Comunicazione tra cucina e altri ambienti"
        derogaAltriAmbienti = New ctrDeroga()
        Me.Aggiungi(cmbAltriAmbienti, derogaAltriAmbienti)

        chkAperture = New CompilaCheckBox()
        chkAperture.Testo = "Aperture di aerazione comandate"
        ' Starts disabled; ReLoad enables it only when the pratica's main section reports
        ' DensitàGasSuperiore08.
        chkAperture.Enabled = False
        derogaAperture = New ctrDeroga()
        Me.Aggiungi(chkAperture, derogaAperture)

        chkAltreModalita = New CompilaCheckBox()
        chkAltreModalita.Testo = "Eventuali altre modalità di accesso più cautelative"
        Me.Aggiungi(chkAltreModalita)

        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione modalità accesso"
        ' Stays disabled until chkAltreModalita is checked true, through its change handler.
        txtDescrizione.Enabled = False
        Me.Aggiungi(txtDescrizione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' DirectCast raises InvalidCastException if the passed section is of another type.
        Sezione = DirectCast(SezioneInCompilazione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_2_6)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The flag is read from the pratica's own section cast to CompilazioneSezione74, not from
        ' Sezione.
        Me.chkAperture.Enabled = DirectCast(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).DensitàGasSuperiore08
        Me.ScriviCampiNelControllo()

        ' Each panel is loaded with a section code and a paragraph code; the change handlers
        ' decide separately whether it is visible.
        Me.derogaAltriAmbienti.New_Load("7.2.6", "2.c")
        Me.derogaAperture.New_Load("7.2.6", "2.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the edited values into Sezione first, so it holds the current answers whatever
        ' the base check returns.
        Me.LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any failing assignment is skipped, and the remaining fields are still copied.
        On Error Resume Next
        With Sezione
            Me.chkComunicazione.Checked = .Comunicazione
            Me.chkSpettacolo.Checked = .Spettacolo
            Me.cmbAltriAmbienti.SelectedValue = .AltriAmbienti
            Me.chkAperture.Checked = .Aperture
            Me.chkAltreModalita.Checked = .AltreModalita
            Me.txtDescrizione.Value = .Descrizione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Comunicazione = Me.chkComunicazione.Checked
            .Spettacolo = Me.chkSpettacolo.Checked
            .AltriAmbienti = Me.cmbAltriAmbienti.SelectedValue
            .Aperture = Me.chkAperture.Checked
            .AltreModalita = Me.chkAltreModalita.Checked
            .Descrizione = Me.txtDescrizione.Value
        End With
    End Sub

    Private Sub chkSpettacolo_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpettacolo.CheckedChanged
        ' Reruns the combo logic, because the rule for derogaAltriAmbienti also depends on
        ' chkSpettacolo.
        cmbAltriAmbienti_SelectedIndexChanged(cmbAltriAmbienti, e)
    End Sub

    Private Sub cmbAltriAmbienti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAltriAmbienti.SelectedIndexChanged
        ' With no combo selection or an unset chkSpettacolo, both panels are hidden.
        If Not Me.cmbAltriAmbienti.SelectedValue.HasValue OrElse Not Me.chkSpettacolo.Checked.HasValue Then
            Me.derogaAltriAmbienti.Visible = False
            Me.derogaAperture.Visible = False
        Else
            ' Shown only when the combo value is 0 and chkSpettacolo is true; for example, value 0
            ' with chkSpettacolo false hides it.
            Me.derogaAltriAmbienti.Visible = (CType(Me.cmbAltriAmbienti.SelectedValue.Value, UInt32) = 0) AndAlso Me.chkSpettacolo.Checked.Value
            ' Re-evaluates the apertures panel, which also depends on the combo value.
            Me.chkAperture_CheckedChanged(Me.chkAperture, e)
        End If
    End Sub

    Private Sub chkAperture_CheckedChanged(sender As Object, e As EventArgs) Handles chkAperture.CheckedChanged
        If Not Me.chkAperture.Checked.HasValue OrElse Not Me.cmbAltriAmbienti.SelectedValue.HasValue Then
            Me.derogaAperture.Visible = False
        Else
            ' Shown only when chkAperture is explicitly false and the combo value is 1; for
            ' example, value 1 with chkAperture true, or value 0, hides it.
            Me.derogaAperture.Visible = (Not Me.chkAperture.Checked.Value) AndAlso Me.cmbAltriAmbienti.SelectedValue.Value = 1
        End If
    End Sub

    Private Sub chkAltreModalita_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltreModalita.CheckedChanged
        ' An unset state counts as unchecked and keeps the description disabled.
        Me.txtDescrizione.Enabled = Me.chkAltreModalita.Checked.HasValue AndAlso Me.chkAltreModalita.Checked.Value
    End Sub
End Class
