Imports TERMOLOG.Archivi.Antincendio

''' <summary>
''' Screen for section 7.1.4: permanent vents on external walls, gas detection, room location and
''' minimum vent area S.
''' </summary>
Public Class ctr74_Sezione_7_1_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        With chkParetiEsterne
            .Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        End With
        derogaParetiEsterne = New ctrDeroga
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox
        With chkRilevazioneGas
            .Testo = "Impianto di rilevazione gas presente"
        End With
        Aggiungi(chkRilevazioneGas)

        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        With cmbUbicazione
            .Testo = "Ubicazione dei locali"
        End With
        Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        With txtSuperficie
            .Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
            .UnitàDiMisura = "mq"
            ' Four decimals keep small areas such as 0.0125 mq.
            .NumeroDecimali = 4
        End With
        derogaSuperficie = New ctrDeroga
        Aggiungi(txtSuperficie, derogaSuperficie)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaParetiEsterne.New_Load("7.1.4", "1")
        ' Keys "1" and "3" only: gas detection and location have no panel of their own.
        derogaSuperficie.New_Load("7.1.4", "3")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            chkParetiEsterne.Checked = .ParetiEsterne
            chkRilevazioneGas.Checked = .RilevazioneGas
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
        End With
    End Sub

    ''' <summary>
    ''' Changes to gas detection or location, like changes to the area, re-run SetDerogaSuperficie
    ''' so the area panel follows the current combination.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' Raised by txtSuperficie itself. It shows the area panel whatever SetDerogaSuperficie last
    ''' set.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        'FORZO LA DEROGA VISIBILE
        derogaSuperficie.Visible = True
    End Sub
End Class
