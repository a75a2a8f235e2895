' Binds a form section's controls to a CompilazioneSezione75_6_5_7 record. Init_Controllo builds
' the inputs, SettaSezione stores the record, ReLoad copies record fields into the controls and
' loads the three derogation panels, and Controlla copies the controls back into the record before
' the base check. Two checkboxes start disabled and are switched on by event handlers, one driven
' by the realization combo and one by the room height checkbox. Both copy methods work on the
' record stored by SettaSezione.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr75_Sezione_6_5_7
    Inherits ctrCompilazioneBase

#Region "Private"

    Private txtSuperficieAperture As CompilaNumero

    Private WithEvents cmbRealizzazione As CompilaCombo

    Private chkRoffset30 As CompilaCheckBox

    Private WithEvents chkAltezzaLocali As CompilaCheckBox

    Private chkRoffset30Altezza As CompilaCheckBox

    Private chkSVOF As CompilaCheckBox

    Private chkBoxAuto As CompilaCheckBox

    ''' <summary>
    ''' Each derogation panel is paired with one input through Aggiungi and is loaded with its own
    ''' code in ReLoad.
    ''' </summary>
    Private derogaSuperficieAperture As ctrDeroga
    Private derogaRealizzazione As ctrDeroga
    Private derogaBoxAuto As ctrDeroga

    ''' <summary>
    ''' Record edited by this control; it is assigned in SettaSezione and is the only target of the
    ''' two copy methods.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_7


#End Region


#Region "Overrideable "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The single-element array supplies 0.2 as the threshold for the OnMinore derogation
        ' condition on the opening area.
        Me.txtSuperficieAperture = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, New Single() {0.2})
        Me.txtSuperficieAperture.Testo = "Superficie totale aperture"
        Me.txtSuperficieAperture.UnitàDiMisura = "mq"
        Me.derogaSuperficieAperture = New ctrDeroga
        Me.Aggiungi(Me.txtSuperficieAperture, Me.derogaSuperficieAperture)

        Me.cmbRealizzazione = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_7.TIPO_REALIZZAZIONE_APERTURE),
                                               New UInt32() {TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_7.TIPO_REALIZZAZIONE_APERTURE.PerEsigenzeSpecifiche,
                                                          TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_7.TIPO_REALIZZAZIONE_APERTURE.NonDefinito})
        Me.cmbRealizzazione.Testo = "Tipo di realizzazione aperture"
        Me.derogaRealizzazione = New ctrDeroga
        Me.Aggiungi(Me.cmbRealizzazione, Me.derogaRealizzazione)


        Me.chkRoffset30 = New CompilaCheckBox()
        Me.chkRoffset30.Testo = "L'uniforme distribuzione delle aperture di smaltimento è verificata con Roffset = 30m"
        ' Stays disabled until the combo handler finds a realization value from 0 to 2.
        Me.chkRoffset30.Enabled = False
        Me.Aggiungi(Me.chkRoffset30)

        Me.chkAltezzaLocali = New CompilaCheckBox()
        Me.chkAltezzaLocali.Testo = "Altezza media dei locali compresa tra 3,5 e 5m"
        Me.Aggiungi(Me.chkAltezzaLocali)

        Me.chkRoffset30Altezza = New CompilaCheckBox()
        Me.chkRoffset30Altezza.Testo = "L'uniforme distribuzione delle aperture di smaltimento è verificata con Roffset = 30 + 10 * (hm - 3,5)"
        ' Stays disabled until the room height checkbox is ticked.
        Me.chkRoffset30Altezza.Enabled = False
        Me.Aggiungi(Me.chkRoffset30Altezza)

        Me.chkSVOF = New CompilaCheckBox()
        Me.chkSVOF.Testo = "Si adotta come soluzione conforme uno SVOF progettato e installato in conformitò al Techinical Specification prCRNTS 12101-11 o equivalente"
        Me.Aggiungi(Me.chkSVOF)

        Me.chkBoxAuto = New CompilaCheckBox(False)
        Me.chkBoxAuto.Testo = "Per i box auto privi di aperture di smaltimento sono previsti eventuali serramenti di aperture in alto e in basso di superficie utile complessiva > 1/1000 della sup lorda in pianta del box"
        Me.derogaBoxAuto = New ctrDeroga
        Me.Aggiungi(Me.chkBoxAuto, Me.derogaBoxAuto)


    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' Implicit narrowing from the base section type, so a section of another type raises
        ' InvalidCastException here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Fields are written before the derogation panels load; codes 1, 2 and 5 tie each panel to
        ' its input.
        Me.ScriviCampiNelControllo()

        Me.derogaSuperficieAperture.New_Load("V.6.5.7", "1")
        Me.derogaRealizzazione.New_Load("V.6.5.7", "2")
        Me.derogaBoxAuto.New_Load("V.6.5.7", "5")

    End Sub

    Public Overrides Function Controlla() As Boolean
        'Registro sempre le modifiche nella compilazione, senza alcuna verifica
        Me.LeggiCampiDalControllo()
        ' The base result is returned unchanged, so this section adds no rejection of its own.
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        ' Field values reach Sezione only through Controlla, so this override adds nothing beyond
        ' the base.
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the following fields are still copied, so one bad
        ' value leaves only that control unset.
        On Error Resume Next
        With Sezione
            Me.txtSuperficieAperture.Value = .SuperficieAperture
            Me.cmbRealizzazione.SelectedValue = .Realizzazione
            Me.chkRoffset30.Checked = .Roffset30
            Me.chkAltezzaLocali.Checked = .AltezzaLocali
            Me.chkRoffset30Altezza.Checked = .Roffset30Altezza
            Me.chkSVOF.Checked = .SVOF
            chkBoxAuto.Checked = .BoxAuto
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Same skip-and-continue handling as ScriviCampiNelControllo; a failing read leaves that
        ' record field unchanged.
        On Error Resume Next
        With Sezione
            .SuperficieAperture = Me.txtSuperficieAperture.Value
            .Realizzazione = Me.cmbRealizzazione.SelectedValue
            .Roffset30 = Me.chkRoffset30.Checked
            .AltezzaLocali = Me.chkAltezzaLocali.Checked
            .Roffset30Altezza = Me.chkRoffset30Altezza.Checked
            .SVOF = Me.chkSVOF.Checked
            .BoxAuto = chkBoxAuto.Checked
        End With
    End Sub


    Private Sub cmbRealizzazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRealizzazione.SelectedIndexChanged
        If Me.cmbRealizzazione.SelectedValue Is Nothing Then
            Me.chkRoffset30.Enabled = False
            Return
        End If

        ' Compares the enum's numeric value: 0, 1 or 2 enable the check and exit, while any other
        ' value, say 3, falls through and disables it.
        Select Case Me.cmbRealizzazione.SelectedValue.Value
            Case 0 To 2
                Me.chkRoffset30.Enabled = True
                Exit Sub
        End Select
        Me.chkRoffset30.Enabled = False
    End Sub

    Private Sub chkAltezzaLocali_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltezzaLocali.CheckedChanged
        ' Checked is nullable, so the Nothing test comes first; the formula check is enabled only
        ' for True, and False or Nothing disable it.
        Me.chkRoffset30Altezza.Enabled = (Me.chkAltezzaLocali.Checked Is Nothing = False AndAlso Me.chkAltezzaLocali.Checked.Value = True)
    End Sub

#End Region

End Class
