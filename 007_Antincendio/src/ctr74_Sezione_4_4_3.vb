' Form control for the installation-place section, where the chosen place decides which of the
' other fields can be edited. The free description is for the Altro place, and fire resistance and
' reaction class are for every other place. ReLoad fills the fields from the section held in
' Sezione and binds the two derogation panels to their paragraph points. Controlla writes every
' field back into the section before the base check. The opening and supplementary-measure choices
' reuse enums declared on CompilazioneSezione74_3_1_1.
Imports TERMOLOG

Public Class ctr74_Sezione_4_4_3
    Inherits ctrCompilazioneBase

    Private WithEvents cmbLuogo As CompilaCombo
    Private txtDescrizione As CompilaTesto
    Private cmbREI As CompilaCombo
    Private chkClasse As CompilaCheckBox
    Private cmbAperture As CompilaCombo
    Private cmbIntegrative As CompilaCombo
    Private derogaREI As ctrDeroga
    Private derogaClasse As ctrDeroga

    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_4_4_3

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Only cmbLuogo is declared WithEvents, because its selection drives which of the
        ' following fields are editable. Those fields therefore start disabled until a place is
        ' chosen.
        cmbLuogo = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_4_4_3.TIPO_LUOGO_INSTALLAZIONE4))
        cmbLuogo.Testo = "Luogo di installazione"
        Me.Aggiungi(cmbLuogo)
        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        txtDescrizione.Enabled = False
        Me.Aggiungi(txtDescrizione)
        cmbREI = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_RREI), 0)
        cmbREI.Testo = "Resistenza al fuoco"
        cmbREI.Enabled = False
        derogaREI = New ctrDeroga()
        Me.Aggiungi(cmbREI, derogaREI)
        chkClasse = New CompilaCheckBox(False)
        chkClasse.Testo = "Classe italiana 0 di reazione al fuoco o euroclasse A1"
        chkClasse.Enabled = False
        derogaClasse = New ctrDeroga()
        Me.Aggiungi(chkClasse, derogaClasse)
        cmbAperture = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_APERTURE))
        cmbAperture.Testo = "Aperture su parete"
        Me.Aggiungi(cmbAperture)
        cmbIntegrative = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE))
        cmbIntegrative.Testo = "Misure integrative"
        Me.Aggiungi(cmbIntegrative)
    End Sub

    ''' <summary>
    ''' The general section is narrowed to CompilazioneSezione74_4_4_3 by this assignment, so it
    ''' must be that type at runtime.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' Once the fields are filled from the section, the resistance and class derogation panels
        ' are tied to points 1.c and 1.d of 4.4.3.
        derogaREI.New_Load("4.4.3", "1.c")
        derogaClasse.New_Load("4.4.3", "1.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub


    Private Sub ScriviCampiNelControllo()
        ' Each assignment runs on its own under On Error Resume Next, so one that fails is skipped
        ' and the rest still take effect.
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

        ' All six values are saved, including those in fields disabled by the current place. A
        ' value entered before a change of place therefore stays in the section.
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
    ''' Place Altro enables only the free description, and any other place enables REI and class
    ''' instead. With no selection, all three are disabled.
    ''' </summary>
    Private Sub cmbLuogo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLuogo.SelectedIndexChanged
        txtDescrizione.Enabled = (cmbLuogo.SelectedValue.HasValue AndAlso cmbLuogo.SelectedValue.Value = Archivi.Antincendio.CompilazioneSezione74_4_4_3.TIPO_LUOGO_INSTALLAZIONE4.Altro)
        cmbREI.Enabled = (cmbLuogo.SelectedValue.HasValue AndAlso cmbLuogo.SelectedValue.Value <> Archivi.Antincendio.CompilazioneSezione74_4_4_3.TIPO_LUOGO_INSTALLAZIONE4.Altro)
        chkClasse.Enabled = (cmbLuogo.SelectedValue.HasValue AndAlso cmbLuogo.SelectedValue.Value <> Archivi.Antincendio.CompilazioneSezione74_4_4_3.TIPO_LUOGO_INSTALLAZIONE4.Altro)
    End Sub

End Class
