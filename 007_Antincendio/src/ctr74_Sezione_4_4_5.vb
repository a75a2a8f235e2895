' Builds the input form for Antincendio section 4.4.5 and moves values between its controls and a
' CompilazioneSezione74_4_4_5 record. SettaSezione stores the record. ReLoad copies its fields
' into the controls and loads each derogation panel with a section and item key. Controlla copies
' the controls back into the record before deferring to the base check. Change events keep the
' form consistent: the installation place and the distance decide the distance derogation message,
' and each of the two checkboxes enables its own appliance-type combo.
Imports TERMOLOG

Public Class ctr74_Sezione_4_4_5
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Record being edited, assigned in SettaSezione; until it is set, the copy routines below have
    ''' nothing to read or write.
    ''' </summary>
    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_4_4_5

#Region "Inizializzazioni"

    ''' <summary>
    ''' WithEvents is used only on the controls whose events are handled below: place and distance
    ''' drive the distance derogation, and the two checkboxes gate the type combos.
    ''' </summary>
    Private WithEvents cmbLuogoInstallazione As CompilaCombo
    Private chkRecinzione As CompilaCheckBox
    Private WithEvents txtDistanza As CompilaNumero
    Private WithEvents chkDepressione As CompilaCheckBox
    Private cmbTipologia As CompilaCombo
    Private WithEvents chkPolveri As CompilaCheckBox
    Private cmbTipologia2 As CompilaCombo

    ''' <summary>
    ''' Each panel is paired with one control through Aggiungi and loaded in ReLoad with item keys 1
    ''' to 4 of section 4.4.5.
    ''' </summary>
    Private derogaRecinzione, derogaDistanza, derogaTipologia, derogaTipologia2 As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbLuogoInstallazione = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_LUOGO_INSTALLAZIONE_BIS))
        cmbLuogoInstallazione.Testo = "Luogo di installazione"
        Aggiungi(cmbLuogoInstallazione)

        chkRecinzione = New CompilaCheckBox(False)
        chkRecinzione.Testo = "Apparecchi protetti da recinzione metallica fissa di altezza non inferiore a 1,5 m e distante dall’apparecchi almeno 0,6 m"
        derogaRecinzione = New ctrDeroga
        Aggiungi(chkRecinzione, derogaRecinzione)

        txtDistanza = New CompilaNumero
        txtDistanza.Testo = "Distanza  fra la superficie esterna del generatore di aria calda e quella della condotta di evacuazione"
        txtDistanza.UnitàDiMisura = "m"
        derogaDistanza = New ctrDeroga
        Aggiungi(txtDistanza, derogaDistanza)

        chkDepressione = New CompilaCheckBox
        chkDepressione.Testo = "Installazione in ambienti soggetti a depressione"
        Aggiungi(chkDepressione)

        cmbTipologia = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_APPARECCHI), 2)
        cmbTipologia.Testo = "Tipologia apparecchi"
        derogaTipologia = New ctrDeroga
        Aggiungi(cmbTipologia, derogaTipologia)

        chkPolveri = New CompilaCheckBox
        chkPolveri.Testo = "Installazione in ambienti con lavorazione che sviluppano polveri incombustibili"
        Aggiungi(chkPolveri)

        cmbTipologia2 = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_APPARECCHI2), 1)
        cmbTipologia2.Testo = "Tipologia apparecchi"
        derogaTipologia2 = New ctrDeroga
        Aggiungi(cmbTipologia2, derogaTipologia2)

    End Sub

    ''' <summary>
    ''' Assigning to the 4.4.5-typed field narrows the generic section, so a section of another type
    ''' fails the conversion here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The controls are filled from the record before the derogation panels are loaded; keys 1
        ' to 4 follow recinzione, distanza, tipologia and tipologia2 in that order.
        ScriviCampiNelControllo()

        derogaRecinzione.New_Load("4.4.5", "1")
        derogaDistanza.New_Load("4.4.5", "2")
        derogaTipologia.New_Load("4.4.5", "3")
        derogaTipologia2.New_Load("4.4.5", "4")
    End Sub
#End Region

#Region "controlla e Registra"
    ''' <summary>
    ''' The controls are copied into the record first, so the record reflects the form before the
    ''' base check runs.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla

    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()


    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next, any failing assignment is skipped and the remaining fields
        ' are still copied; the same holds in LeggiCampiDalControllo.
        On Error Resume Next
        With Sezione
            cmbLuogoInstallazione.SelectedValue = .LuogoInstallazione
            chkRecinzione.Checked = .Recinzione
            txtDistanza.Value = .Distanza
            chkDepressione.Checked = .Depressione
            cmbTipologia.SelectedValue = .Tipologia
            chkPolveri.Checked = .Polveri
            cmbTipologia2.SelectedValue = .Tipologia2
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione

            .LuogoInstallazione = cmbLuogoInstallazione.SelectedValue
            .Recinzione = chkRecinzione.Checked
            .Distanza = txtDistanza.Value
            .Depressione = chkDepressione.Checked
            .Tipologia = cmbTipologia.SelectedValue

            .Polveri = chkPolveri.Checked
            .Tipologia2 = cmbTipologia2.SelectedValue


        End With
    End Sub

    ''' <summary>
    ''' If either the distance or the place is unset, the message is cleared and the panel hidden.
    ''' PAREETE never needs one. INTERNO needs at least 1.5 and ESTERNO at least 4: INTERNO with 1.2
    ''' gets the 1,5m message, while 1.5 clears it. ESTERNO with 3.9 gets the 4m message. This
    ''' method only ever hides derogaDistanza; setting a message leaves the panel as it was.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        On Error Resume Next


        If Not txtDistanza.Value.HasValue OrElse Not cmbLuogoInstallazione.SelectedValue.HasValue Then

            txtDistanza.SettaDeroga(String.Empty)
            derogaDistanza.Visible = False

        Else
            Dim distanza As Single
            distanza = txtDistanza.Value.Value

            Select Case cmbLuogoInstallazione.SelectedValue.Value

                Case Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_LUOGO_INSTALLAZIONE_BIS.PAREETE
                    txtDistanza.SettaDeroga(String.Empty)
                    derogaDistanza.Visible = False

                Case Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_LUOGO_INSTALLAZIONE_BIS.INTERNO
                    If distanza < 1.5 Then
                        txtDistanza.SettaDeroga("La distanza deve essere superiore a 1,5m")
                    Else
                        txtDistanza.SettaDeroga(String.Empty)
                        derogaDistanza.Visible = False
                    End If

                Case Archivi.Antincendio.CompilazioneSezione74_4_4_5.TIPO_LUOGO_INSTALLAZIONE_BIS.ESTERNO
                    If distanza < 4 Then
                        txtDistanza.SettaDeroga("La distanza deve essere superiore a 4m")
                    Else
                        txtDistanza.SettaDeroga(String.Empty)
                        derogaDistanza.Visible = False
                    End If

            End Select
        End If


    End Sub

    ''' <summary>
    ''' Both the place and the distance re-run the check, so changing either one keeps the message
    ''' in step with the other.
    ''' </summary>
    Private Sub cmbLuogoInstallazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLuogoInstallazione.SelectedIndexChanged

        SetDerogaSuperficie()

    End Sub
    Private Sub txtDistanza_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistanza.ValueChanged

        SetDerogaSuperficie()

    End Sub
    ''' <summary>
    ''' This is the only place that shows derogaDistanza, and it responds to txtDistanza's Deroga
    ''' event despite the handler's name.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDistanza.Deroga
        derogaDistanza.Visible = True
    End Sub

    Private Sub chkDepressione_CheckedChanged(sender As Object, e As EventArgs) Handles chkDepressione.CheckedChanged
        ' Checked is nullable, so the type combo is enabled only when the box holds True; an unset
        ' or False box disables it.
        cmbTipologia.Enabled = chkDepressione.Checked.HasValue AndAlso chkDepressione.Checked
    End Sub

    Private Sub chkPolveri_CheckedChanged(sender As Object, e As EventArgs) Handles chkPolveri.CheckedChanged
        ' Same rule as for chkDepressione, applied to the second type combo.
        cmbTipologia2.Enabled = chkPolveri.Checked.HasValue AndAlso chkPolveri.Checked
    End Sub

#End Region

End Class
