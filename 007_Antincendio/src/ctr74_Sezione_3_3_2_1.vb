' Shows and edits one yes/no value of the section record, whether a gas detection system is
' present, through a check box paired with a derogation control. SettaSezione supplies the record,
' ReLoad copies it into the box, and Controlla copies the box back before the base check runs.
Partial Public Class ctr74_Sezione_3_3_2_1
    Inherits ctrCompilazioneBase

    Private chkRilevazioneGas As CompilaCheckBox
    Private derogaRilevazioneGas As ctrDeroga

    Private Sezione As Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2_1

#Region "Controllo"
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas"

        derogaRilevazioneGas = New ctrDeroga

        Me.Aggiungi(chkRilevazioneGas, derogaRilevazioneGas)

    End Sub

#End Region ' Controllo

#Region "Procedure pubbliche"

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Termolog.Archivi.Antincendio.CompilazioneSezione)
        ' The base-typed argument is stored through an implicit conversion, so it must really be a
        ' CompilazioneSezione74_3_3_2_1.
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Loaded after the field values are written, with the section code and item "1".
        derogaRilevazioneGas.New_Load("3.3.2.1", "1")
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
        ' If Sezione is Nothing, the failing line is skipped and the box keeps its state.
        On Error Resume Next

        With Sezione

            chkRilevazioneGas.Checked = .RilevazioneGas

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione

            .RilevazioneGas = chkRilevazioneGas.Checked

        End With

    End Sub

#End Region

End Class
