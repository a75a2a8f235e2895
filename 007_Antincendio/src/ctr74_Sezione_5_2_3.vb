' Builds the editing panel for section 5.2.3. It has a location combo, a description field,
' fire-resistance and fire-reaction inputs with their derogation panels, and combos for wall
' openings and additional measures. ReLoad copies the section record into the controls, and
' Controlla copies them back before the base validation runs. The chosen location decides which of
' description, resistance and reaction can be edited.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_5_2_3 : Inherits ctrCompilazioneBase

    Private WithEvents cmbLuogo As CompilaCombo
    Private txtDescrizione As CompilaTesto
    Private cmbREI As CompilaCombo
    Private chkReazione As CompilaCheckBox
    Private cmbAperture As CompilaCombo
    Private cmbIntegrative As CompilaCombo

    Private derogaREI As ctrDeroga
    Private derogaReazione As ctrDeroga

    ''' <summary>
    ''' SettaSezione sets this record. It must be set before ReLoad or Controlla, because both read
    ''' and write its properties.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_5_2_3

#Region "New e Init"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbLuogo = New CompilaCombo(GetType(CompilazioneSezione74_5_2_3.TIPO_LUOGO_elementi))
        cmbLuogo.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogo)

        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        txtDescrizione.Enabled = False
        Aggiungi(txtDescrizione)

        cmbREI = New CompilaCombo(GetType(CompilazioneSezione.TIPO_RREI), 0)
        cmbREI.Testo = "Resistenza al fuoco"
        derogaREI = New ctrDeroga
        Aggiungi(cmbREI, derogaREI)

        chkReazione = New CompilaCheckBox(False)
        chkReazione.Testo = "Reazione al fuoco di classe italiana 0 o euroclasse A1"
        derogaReazione = New ctrDeroga
        Aggiungi(chkReazione, derogaReazione)

        cmbAperture = New CompilaCombo(GetType(CompilazioneSezione74_3_1_1.TIPO_APERTURE))
        cmbAperture.Testo = "Aperture su parete"
        Aggiungi(cmbAperture)

        cmbIntegrative = New CompilaCombo(GetType(CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE))
        cmbIntegrative.Testo = "Misure integrative"
        Aggiungi(cmbIntegrative)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The base type is converted to CompilazioneSezione74_5_2_3 on assignment, so a section of
        ' any other type fails the conversion here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The controls are filled from the record before the two derogation panels are loaded with
        ' their section and point references.
        ScriviCampiNelControllo()

        derogaREI.New_Load("5.2.3", "1.c")
        derogaReazione.New_Load("5.2.3", "1.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The control values are copied into the record first, so the base check sees what the
        ' user entered.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region "Lettura campi dal controllo"

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the next one still runs, so one field that cannot be
        ' set does not stop the others.
        On Error Resume Next
        With Sezione
            cmbLuogo.SelectedValue = .Luogo
            txtDescrizione.Value = .Descrizione
            cmbREI.SelectedValue = .REI
            chkReazione.Checked = .Reazione
            cmbAperture.SelectedValue = .Aperture
            cmbIntegrative.SelectedValue = .Integrative
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Luogo = cmbLuogo.SelectedValue
            .Descrizione = txtDescrizione.Value
            .REI = cmbREI.SelectedValue
            .Reazione = chkReazione.Checked
            .Aperture = cmbAperture.SelectedValue
            .Integrative = cmbIntegrative.SelectedValue
        End With

    End Sub

#End Region

    Private Sub cmbLuogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLuogo.SelectedIndexChanged

        ' With no location chosen, description, resistance and reaction all stay disabled. The
        ' openings and measures combos are never changed here.
        If Not cmbLuogo.SelectedValue.HasValue Then
            txtDescrizione.Enabled = False
            cmbREI.Enabled = False
            chkReazione.Enabled = False
        Else
            ' Value 3 enables only the description. Any other value disables it and enables
            ' resistance and reaction; for example, value 1 turns the description off and REI and
            ' reaction on.
            txtDescrizione.Enabled = (cmbLuogo.SelectedValue.Value = 3)
            cmbREI.Enabled = (cmbLuogo.SelectedValue.Value <> 3)
            chkReazione.Enabled = (cmbLuogo.SelectedValue.Value <> 3)
        End If

    End Sub

End Class
