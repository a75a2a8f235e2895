' Edits one fire-prevention section through six inputs: installation location, a free description,
' fire resistance, a reaction-to-fire class checkbox, wall openings and supplementary measures.
' Init_Controllo builds and adds the inputs, and SettaSezione keeps the section object. ReLoad
' copies that object's fields into the inputs, and Controlla copies the inputs back into the same
' object before the base check runs. The chosen location decides which of the description,
' resistance and class inputs are enabled.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_1_1

Public Class ctr74_Sezione_4_1_1
    Inherits ctrCompilazioneBase
    Dim txtDescrizione As CompilaTesto
    Dim cmbREI As CompilaCombo
    Dim chkClasse As CompilaCheckBox
    Dim cmbAperture As CompilaCombo
    Dim cmbIntegrative As CompilaCombo
    Dim derogaREI As ctrDeroga
    Dim derogaClasse As ctrDeroga
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_1_1
    ''' <summary>
    ''' Description, resistance and class start disabled, and only the location change handler
    ''' enables them, so their state follows the selected location.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        cmbLuogo = New CompilaCombo(GetType(TIPO_LUOGO_INSTALLAZIONE))
        cmbLuogo.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogo)

        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        txtDescrizione.Enabled = False
        Aggiungi(txtDescrizione)

        cmbREI = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_REI))
        cmbREI.Testo = "Resistenza al fuoco"
        cmbREI.Enabled = False
        derogaREI = New ctrDeroga
        ' The combo is added together with its deroga control, which ReLoad later loads with codes
        ' 4.1.1 and 1.c.
        Aggiungi(cmbREI, derogaREI)

        chkClasse = New CompilaCheckBox(False)
        chkClasse.Testo = "Classe italiana 0 di reazione al fuoco o euroclasse A1"
        chkClasse.Enabled = False
        derogaClasse = New ctrDeroga
        Aggiungi(chkClasse, derogaClasse)

        cmbAperture = New CompilaCombo(GetType(TIPO_APERTURE))
        cmbAperture.Testo = "Aperture su parete"
        Aggiungi(cmbAperture)

        cmbIntegrative = New CompilaCombo(GetType(TIPO_MISURE_INTEGRATIVE))
        cmbIntegrative.Testo = "Misure integrative"
        Aggiungi(cmbIntegrative)

    End Sub
    ''' <summary>
    ''' ReLoad and Controlla both read and write through the object stored here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' Fields are written after the base reload, so assigning the location can raise its change
        ' event and set the enabled state of the dependent inputs.
        ScriviCampiNelControllo()
        derogaREI.New_Load("4.1.1", "1.c")
        derogaClasse.New_Load("4.1.1", "1.d")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a failing assignment is skipped and the remaining fields are still
        ' written.
        On Error Resume Next
        With Sezione
            cmbLuogo.SelectedValue = .Luogo
            txtDescrizione.Value = .Descrizione
            cmbREI.SelectedValue = .REI
            chkClasse.Checked = .Classe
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
            .Classe = chkClasse.Checked
            .Aperture = cmbAperture.SelectedValue
            .Integrative = cmbIntegrative.SelectedValue
        End With

    End Sub
    ''' <summary>
    ''' Disabling all three first means that switching away from ALTRO or Pareti removes any earlier
    ''' enablement, and an empty selection leaves all three disabled.
    ''' </summary>
    Private Sub cmbLuogo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLuogo.SelectedIndexChanged
        txtDescrizione.Enabled = False
        cmbREI.Enabled = False
        chkClasse.Enabled = False

        If cmbLuogo.SelectedValue Is Nothing Then Exit Sub

        ' ALTRO enables only the description. Pareti enables fire resistance and class.
        ' Any other location leaves all three disabled.
        Select Case cmbLuogo.SelectedValue.Value
            Case TIPO_LUOGO_INSTALLAZIONE.ALTRO
                txtDescrizione.Enabled = True
            Case TIPO_LUOGO_INSTALLAZIONE.Pareti
                cmbREI.Enabled = True
                chkClasse.Enabled = True
        End Select
    End Sub
End Class
