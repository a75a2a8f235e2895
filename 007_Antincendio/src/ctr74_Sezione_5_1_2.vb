' Builds the form for section 5.1.2, which edits a CompilazioneSezione74_3_1_1 record:
' installation place, its description, fire resistance, reaction class, wall openings and
' supplementary measures. ReLoad fills the controls from the record and loads the REI and class
' derogation panels. Controlla writes the controls back before the base check. The place combo
' decides which dependent inputs are editable: Altro opens the description, Pareti opens REI and
' class, and any other place, or none, leaves all three disabled.
Imports TERMOLOG

Public Class ctr74_Sezione_5_1_2
    Inherits ctrCompilazioneBase

    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_3_1_1

#Region "Inizializzazioni"

    Private WithEvents cmbLuogo As CompilaCombo
    Private txtDescrizione As CompilaTesto
    Private cmbREI As CompilaCombo
    Private chkClasse As CompilaCheckBox
    Private cmbAperture As CompilaCombo
    Private cmbIntegrative As CompilaCombo

    Private derogaREI, derogaClasse As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbLuogo = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE))
        cmbLuogo.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogo)

        ' Description, REI and class start disabled; only the cmbLuogo handler enables them.
        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        txtDescrizione.Enabled = False
        Aggiungi(txtDescrizione)

        cmbREI = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_REI), 0)
        cmbREI.Testo = "Resistenza al fuoco"
        cmbREI.Enabled = False
        derogaREI = New ctrDeroga
        Aggiungi(cmbREI, derogaREI)

        chkClasse = New CompilaCheckBox(False)
        chkClasse.Testo = "Classe italiana 0 di reazione al fuoco o euroclasse A1"
        chkClasse.Enabled = False
        derogaClasse = New ctrDeroga
        Aggiungi(chkClasse, derogaClasse)

        cmbAperture = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_APERTURE))
        cmbAperture.Testo = "Aperture su parete"
        Aggiungi(cmbAperture)

        cmbIntegrative = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE))
        cmbIntegrative.Testo = "Misure integrative"
        Aggiungi(cmbIntegrative)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Item keys 1.c and 1.d of section 5.1.2 tie these panels to the REI combo and the class
        ' checkbox respectively.
        derogaREI.New_Load("5.1.2", "1.c")
        derogaClasse.New_Load("5.1.2", "1.d")
    End Sub
#End Region

#Region "controlla e Registra"
    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla

    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()


    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any failing assignment is skipped and the remaining ones still run.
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

    ''' <summary>
    ''' Every control is read back whether or not it is enabled, so a description entered under
    ''' Altro stays in the record after the place is switched.
    ''' </summary>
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

#End Region

    ''' <summary>
    ''' The three dependent inputs are reset to disabled first, so switching away from Altro or
    ''' Pareti never leaves a stale one enabled. An unset place exits with all three disabled. Their
    ''' values are not cleared.
    ''' </summary>
    Private Sub cmbLuogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLuogo.SelectedIndexChanged

        txtDescrizione.Enabled = False
        cmbREI.Enabled = False
        chkClasse.Enabled = False


        If Not cmbLuogo.SelectedValue.HasValue Then Exit Sub

        Select Case cmbLuogo.SelectedValue.Value
            Case Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE.Altro
                txtDescrizione.Enabled = True
            Case Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE.Pareti
                cmbREI.Enabled = True
                chkClasse.Enabled = True
        End Select
        Exit Sub

    End Sub

End Class
