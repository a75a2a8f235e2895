' Lets the user fill in section 8.1.3: place of installation, fire resistance and reaction, wall
' openings, integrative measures and combustible materials, with waiver panels on three items.
' SettaSezione hands over the section object, ReLoad copies it into the controls, and Controlla
' copies the controls back before the base check. Two handlers switch dependent fields on and off:
' the place combo drives description, resistance and reaction, and the combustibles box drives the
' adopted-measures combo.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_8_1_3
    Inherits ctrCompilazioneBase

    Dim WithEvents cmbLuogo As CompilaCombo

    Dim txtDescrizione As CompilaTesto
    Dim cmbREI As CompilaCombo
    Dim chkReazione As CompilaCheckBox
    Dim cmbAperture As CompilaCombo
    Dim cmbIntegrative As CompilaCombo
    Dim WithEvents chkCombustibili As CompilaCheckBox
    Dim cmbMisure As CompilaCombo

    Dim derogaREI As ctrDeroga
    Dim derogaReazione As ctrDeroga
    Dim derogaMisure As ctrDeroga

    Private Sezione As CompilazioneSezione74_8_1_3

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        cmbLuogo = New CompilaCombo(GetType(CompilazioneSezione74_8_1_3.TIPO_LUOGO_elementi_8))
        cmbLuogo.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogo)

        ' Starts disabled and is enabled by cmbLuogo_SelectedIndexChanged when the selected place
        ' equals 3.
        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        txtDescrizione.Enabled = False
        Aggiungi(txtDescrizione)

        cmbREI = New CompilaCombo(GetType(CompilazioneSezione.TIPO_RREI), 0)
        cmbREI.Testo = "Resistenza al fuoco"
        cmbREI.Enabled = False
        ' Each waiver panel is added paired with its field but only gets its item code later, in
        ' ReLoad.
        derogaREI = New ctrDeroga
        Aggiungi(cmbREI, derogaREI)

        chkReazione = New CompilaCheckBox(False)
        chkReazione.Testo = "Reazione al fuoco di classe italiana 0 o euroclasse A1"
        chkReazione.Enabled = False
        derogaReazione = New ctrDeroga
        Aggiungi(chkReazione, derogaReazione)

        cmbAperture = New CompilaCombo(GetType(CompilazioneSezione74_3_1_1.TIPO_APERTURE))
        cmbAperture.Testo = "Aperture su parete"
        Aggiungi(cmbAperture)

        cmbIntegrative = New CompilaCombo(GetType(CompilazioneSezione74_8_1_3.TIPO_MISURE_INTEGRATIVE_8))
        cmbIntegrative.Testo = "Misure integrative"
        Aggiungi(cmbIntegrative)

        ' WithEvents so its changes reach chkCombustibili_CheckedChanged, which gates cmbMisure.
        chkCombustibili = New CompilaCheckBox
        chkCombustibili.Testo = "Materiali combustibili"
        Aggiungi(chkCombustibili)

        cmbMisure = New CompilaCombo(GetType(CompilazioneSezione74_8_1_3.TIPO_MISURE_ADOTTATE), 2)
        cmbMisure.Testo = "Misure adottate"
        cmbMisure.Enabled = False
        derogaMisure = New ctrDeroga
        Aggiungi(cmbMisure, derogaMisure)

    End Sub

    ''' <summary>
    ''' The parameter is assigned to the 8.1.3 type, so a section of another type fails the
    ''' conversion here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' The base reload runs first, then the section values fill the controls, then each waiver
    ''' panel is loaded with section "8.1.3" and its item code.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaREI.New_Load("8.1.3", "1.c")
        derogaReazione.New_Load("8.1.3", "1.d")
        derogaMisure.New_Load("8.1.3", "3")

    End Sub

    ''' <summary>
    ''' Copies the controls back first so the base check sees the values currently on screen.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next a failing assignment, for example when Sezione is Nothing, is
        ' skipped and the remaining fields are still filled.
        On Error Resume Next
        With Sezione
            cmbLuogo.SelectedValue = .Luogo
            txtDescrizione.Value = .Descrizione
            cmbREI.SelectedValue = .REI
            chkReazione.Checked = .Reazione
            cmbAperture.SelectedValue = .Aperture
            cmbIntegrative.SelectedValue = .Integrative
            chkCombustibili.Checked = .Combustibili
            cmbMisure.SelectedValue = .Misure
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
            .Combustibili = chkCombustibili.Checked
            .Misure = cmbMisure.SelectedValue

        End With

    End Sub

    ''' <summary>
    ''' With no place chosen all three dependent fields are disabled. Otherwise for value 3 Lab is
    ''' True, so the description opens while resistance and reaction close. For another value, say
    ''' 1, it is the reverse.
    ''' </summary>
    Private Sub cmbLuogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLuogo.SelectedIndexChanged

        If cmbLuogo.SelectedValue Is Nothing Then
            txtDescrizione.Enabled = False
            cmbREI.Enabled = False
            chkReazione.Enabled = False
        Else

            Dim Lab As Boolean

            Lab = (cmbLuogo.SelectedValue.Value = 3)

            txtDescrizione.Enabled = Lab
            cmbREI.Enabled = Not Lab
            chkReazione.Enabled = Not Lab

        End If

    End Sub

    Private Sub chkCombustibili_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCombustibili.CheckedChanged
        ' Checked is nullable: Nothing or False disables the measures combo, and only True enables
        ' it.
        cmbMisure.Enabled = (chkCombustibili.Checked IsNot Nothing AndAlso chkCombustibili.Checked.Value)
    End Sub
End Class
