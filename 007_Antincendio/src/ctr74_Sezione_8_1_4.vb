' Lets the user fill in section 8.1.4 on room ventilation: permanent wall openings, their minimum
' total area, ventilation adequacy, and a mechanical ventilation system with its gas interlocks.
' The section object arrives through SettaSezione, ReLoad writes it into the controls and binds
' seven waiver panels to their item codes, and Controlla reads the controls back before the base
' check. The mechanical-ventilation check box enables or disables the three interlock check boxes
' that depend on it.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_8_1_4
    Inherits ctrCompilazioneBase

    Dim chkLocali As CompilaCheckBox
    Dim txtSuperficie As CompilaNumero
    Dim chkVentilazione As CompilaCheckBox
    Dim chkAperture As CompilaCheckBox
    ''' <summary>
    ''' WithEvents so that its CheckedChanged reaches chkvmc_CheckedChanged.
    ''' </summary>
    Dim WithEvents chkvmc As CompilaCheckBox
    Dim chkAttivazioneVmc As CompilaCheckBox
    Dim chkAlimentazioneGas As CompilaCheckBox
    Dim chkInterruzionegas As CompilaCheckBox

    Dim derogaLocali As ctrDeroga
    Dim derogaSuperficie As ctrDeroga
    Dim derogaVentilazione As ctrDeroga
    Dim derogaAperture As ctrDeroga
    Dim derogaAttivazioneVmc As ctrDeroga
    Dim derogaAlimentazioneGas As ctrDeroga
    Dim derogaInterruzionegas As ctrDeroga

    Dim deroga9 As ctrDeroga 'istruzioni d'uso

    Private Sezione As CompilazioneSezione74_8_1_4

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        chkLocali = New CompilaCheckBox(False)
        chkLocali.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaLocali = New ctrDeroga
        ' Each requirement is added together with its own waiver panel; the panel's item code is
        ' set in ReLoad.
        Aggiungi(chkLocali, derogaLocali)

        ' Numeric field for the area S in square metres, shown with four decimals; it is built
        ' with the OnMinore waiver condition and 1 / 100.
        txtSuperficie = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 1 / 100)
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga
        Aggiungi(txtSuperficie, derogaSuperficie)

        chkVentilazione = New CompilaCheckBox(False)
        chkVentilazione.Testo = "Adeguata ventilazione dei locali"
        derogaVentilazione = New ctrDeroga
        Aggiungi(chkVentilazione, derogaVentilazione)

        chkAperture = New CompilaCheckBox(False)
        chkAperture.Testo = "Disponibilità delle aperture necessarie sia per l'evacuazione dell'aria viziata che per il corretto funzionamento degli apparecchi"
        derogaAperture = New ctrDeroga
        Aggiungi(chkAperture, derogaAperture)

        chkvmc = New CompilaCheckBox
        chkvmc.Testo = "Presenza impianto ventilazione meccanica"
        ' Added without a waiver panel, unlike the other check boxes here.
        Aggiungi(chkvmc)

        chkAttivazioneVmc = New CompilaCheckBox(False)
        ' Starts disabled like the two gas check boxes below; chkvmc_CheckedChanged enables all
        ' three when the ventilation box is ticked.
        chkAttivazioneVmc.Enabled = False
        chkAttivazioneVmc.Testo = "Attivazione del sistema di ventilazione meccanica"
        derogaAttivazioneVmc = New ctrDeroga
        Aggiungi(chkAttivazioneVmc, derogaAttivazioneVmc)

        chkAlimentazioneGas = New CompilaCheckBox(False)
        chkAlimentazioneGas.Enabled = False
        chkAlimentazioneGas.Testo = "Alimentazione del gas alle apparecchiature direttamente asservita al sistema di ventilazione meccanica"
        derogaAlimentazioneGas = New ctrDeroga
        Aggiungi(chkAlimentazioneGas, derogaAlimentazioneGas)

        chkInterruzionegas = New CompilaCheckBox(False)
        chkInterruzionegas.Enabled = False
        chkInterruzionegas.Testo = "Interruzione automatica dell'alimentazione del gas se la portata scende sotto i valori prescritti, con riarmo manuale per la riammissione del gas alle apparecchiature"
        derogaInterruzionegas = New ctrDeroga
        Aggiungi(chkInterruzionegas, derogaInterruzionegas)

    End Sub

    ''' <summary>
    ''' The section is assigned to the 8.1.4 type, so a section of another type fails the conversion
    ''' here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Base reload, then the section fills the controls, then the seven waiver panels are bound to
    ''' section "8.1.4" with items 1, 3, 4, 5.d, 5.f, 6.g and 6.h in field order.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaLocali.New_Load("8.1.4", "1")
        derogaSuperficie.New_Load("8.1.4", "3")
        derogaVentilazione.New_Load("8.1.4", "4")
        derogaAperture.New_Load("8.1.4", "5.d")
        derogaAttivazioneVmc.New_Load("8.1.4", "5.f")
        derogaAlimentazioneGas.New_Load("8.1.4", "6.g")
        derogaInterruzionegas.New_Load("8.1.4", "6.h")

    End Sub

    ''' <summary>
    ''' The controls are written back into the section before the base check so that it validates
    ''' what is on screen.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()

        ' A field whose assignment throws is skipped and the rest are still copied.
        On Error Resume Next

        With Sezione

            chkLocali.Checked = .Locali
            txtSuperficie.Value = .Superficie
            chkVentilazione.Checked = .ventilazione
            chkAperture.Checked = .Aperture
            chkvmc.Checked = .vmc
            chkAttivazioneVmc.Checked = .AttivazioneVmc
            chkAlimentazioneGas.Checked = .AlimentazioneGas
            chkInterruzionegas.Checked = .Interruzionegas

        End With

    End Sub

    ''' <summary>
    ''' Field-by-field mirror of ScriviCampiNelControllo, with the same skip-on-error behaviour.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        On Error Resume Next

        With Sezione
            .Locali = chkLocali.Checked
            .Superficie = txtSuperficie.Value
            .ventilazione = chkVentilazione.Checked
            .Aperture = chkAperture.Checked
            .vmc = chkvmc.Checked
            .AttivazioneVmc = chkAttivazioneVmc.Checked
            .AlimentazioneGas = chkAlimentazioneGas.Checked
            .Interruzionegas = chkInterruzionegas.Checked

        End With

    End Sub

    ''' <summary>
    ''' Checked is nullable: when it is Nothing the three dependents are disabled, otherwise they
    ''' all follow its value. For example, ticking the box enables all three, and unticking it
    ''' disables all three again.
    ''' </summary>
    Private Sub chkvmc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkvmc.CheckedChanged
        If chkvmc.Checked Is Nothing Then
            chkAttivazioneVmc.Enabled = False
            chkAlimentazioneGas.Enabled = False
            chkInterruzionegas.Enabled = False
        Else
            chkAttivazioneVmc.Enabled = chkvmc.Checked.Value
            chkAlimentazioneGas.Enabled = chkvmc.Checked.Value
            chkInterruzionegas.Enabled = chkvmc.Checked.Value
        End If

    End Sub

End Class
