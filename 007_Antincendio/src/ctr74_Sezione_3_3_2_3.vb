Partial Public Class ctr74_Sezione_3_3_2_3
    Inherits ctrCompilazioneBase

    Private chkApertureEsclusive As CompilaCheckBox
    Private chkElettrovalvola As CompilaCheckBox
    Private txtPressione As CompilaNumero

    Private derogaApertureEsclusive As ctrDeroga
    Private derogaElettrovalvola As ctrDeroga
    Private derogaPressione As ctrDeroga

    Private Sezione As Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2_3

#Region "Controllo"
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkApertureEsclusive = New CompilaCheckBox
        chkApertureEsclusive.Testo = "Aperture di aerazione e accesso ricavati su una o più intercapedini antincendio ad uso esclusivo"

        derogaApertureEsclusive = New ctrDeroga

        Me.Aggiungi(chkApertureEsclusive, derogaApertureEsclusive)

        chkElettrovalvola = New CompilaCheckBox
        chkElettrovalvola.Testo = "Presenza di elettrovalvola automatica asservita al funzionamento del bruciatore" & _
                                  " e al dispositivo di controllo della tenuta del tratto di impianto"

        derogaElettrovalvola = New ctrDeroga

        Me.Aggiungi(chkElettrovalvola, derogaElettrovalvola)

        txtPressione = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMaggiore, New Single() {0.04})
        txtPressione.Testo = "Pressione massima di esercizio (MOP)"
        txtPressione.UnitàDiMisura = "bar"

        derogaPressione = New ctrDeroga

        Me.Aggiungi(txtPressione, derogaPressione)

    End Sub

#End Region ' Controllo

#Region "Procedure pubbliche"

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Termolog.Archivi.Antincendio.CompilazioneSezione)
        ' The argument must really be a CompilazioneSezione74_3_3_2_3, since it is stored through
        ' an implicit conversion.
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Items "1", "2" and "3" follow the order in which the fields are added in Init_Controllo.
        derogaApertureEsclusive.New_Load("3.3.2.3", "1")
        derogaElettrovalvola.New_Load("3.3.2.3", "2")
        derogaPressione.New_Load("3.3.2.3", "3")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()

        ' Tutti i salvataggi avvengono in tempo reale
    End Sub

#End Region

#Region "Procedure private"

    Private Sub ScriviCampiNelControllo()
        ' If Sezione is Nothing, every line fails and is skipped, so none of the three controls
        ' change.
        On Error Resume Next

        With Sezione

            chkApertureEsclusive.Checked = .ApertureEsclusive
            chkElettrovalvola.Checked = .Elettrovalvola
            txtPressione.Value = .Pressione

        End With

    End Sub

    Private Sub LeggiCampiDalControllo()
        ' The same applies when reading back: with no record nothing is written, and Controlla
        ' still returns the base result.
        On Error Resume Next

        With Sezione

            .ApertureEsclusive = chkApertureEsclusive.Checked
            .Elettrovalvola = chkElettrovalvola.Checked
            .Pressione = txtPressione.Value

        End With

    End Sub

#End Region

End Class
