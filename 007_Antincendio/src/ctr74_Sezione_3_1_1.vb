' Edits section 3.1.1 of the fire-safety compilation. Init_Controllo builds six fields, two of
' them paired with ctrDeroga panels, and SettaSezione stores the typed section object the fields
' map to. ReLoad copies the section's values into the fields and then loads the two deroga panels
' with clause codes 1.c and 1.d. Controlla copies the fields back into the section before the base
' check runs. The installation-site combo decides which dependent fields can be edited.
Imports TERMOLOG

''' <summary>
''' Panel for section 3.1.1. The fire resistance and reaction class fields apply only when the site
''' is Pareti. The description applies only when the site is Altro.
''' </summary>
Public Class ctr74_Sezione_3_1_1
    Inherits ctrCompilazioneBase
    ''' <summary>
    ''' Declared WithEvents so that cmbLuogo_SelectedIndexChanged can turn the dependent fields on
    ''' and off.
    ''' </summary>
    Private WithEvents cmbLuogo As CompilaCombo

    Dim txtDescrizione As CompilaTesto
    Dim cmbREI As CompilaCombo
    Dim chkClasse As CompilaCheckBox
    Dim cmbAperture As CompilaCombo
    Dim cmbIntegrative As CompilaCombo

    Dim derogaREI As ctrDeroga
    Dim derogaClasse As ctrDeroga

    ''' <summary>
    ''' Assigned only in SettaSezione, and every field read or write goes through it. It must be set
    ''' before ReLoad or Controlla, or each assignment in the With blocks fails and is silently
    ''' skipped.
    ''' </summary>
    Dim Sezione As Archivi.Antincendio.CompilazioneSezione74_3_1_1

#Region "Inizializza Controllo"
    Protected Overrides Sub Init_Controllo()
        ' inizializza
        MyBase.Init_Controllo()

        cmbLuogo = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE))
        cmbLuogo.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogo)

        txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizione.Testo = "Descrizione luogo di installazione"
        ' The three dependent fields start disabled, and only the site handler enables them.
        txtDescrizione.Enabled = False
        Aggiungi(txtDescrizione)

        cmbREI = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_REI), New UInteger() {0})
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
        Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione74_3_1_1)
    End Sub
#End Region

#Region "Metodi Pubblici Override"

    Protected Overrides Sub ReLoad()
        ' richiama funzione base
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' The deroga panels are loaded after the fields are filled. Each gets the section number
        ' and the clause code of the field it is paired with.
        derogaREI.New_Load("3.1.1", "1.c")
        derogaClasse.New_Load("3.1.1", "1.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the on-screen values into Sezione first, so whatever MyBase.Controlla checks sees
        ' the current input.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next a failing assignment is skipped, and the remaining fields are
        ' still filled.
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
            ' All six values are read back whether or not their fields are enabled.
            .Luogo = cmbLuogo.SelectedValue
            .Descrizione = txtDescrizione.Value

            .REI = cmbREI.SelectedValue
            .Classe = chkClasse.Checked

            .Aperture = cmbAperture.SelectedValue
            .Integrative = cmbIntegrative.SelectedValue
        End With

    End Sub

#End Region

    Private Sub cmbLuogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLuogo.SelectedIndexChanged
        ' All three dependent fields are disabled first, so switching from Pareti to Altro leaves
        ' only the description enabled. Their contents are not cleared here.
        txtDescrizione.Enabled = False
        cmbREI.Enabled = False
        chkClasse.Enabled = False

        ' With no site selected the handler stops here, and all three fields stay disabled.
        If Not cmbLuogo.SelectedValue.HasValue Then Exit Sub
        ' A site other than Altro or Pareti matches no case and leaves all three fields disabled.
        Select Case cmbLuogo.SelectedValue.Value
            Case Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE.Altro
                txtDescrizione.Enabled = True
            Case Archivi.Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE.Pareti
                cmbREI.Enabled = True
                chkClasse.Enabled = True
        End Select
    End Sub

End Class
