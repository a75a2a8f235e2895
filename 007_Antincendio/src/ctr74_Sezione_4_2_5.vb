' Builds the panel for access from outside: one combo of TIPO_ACCESSO_ESTERNO values, paired with
' a deroga panel bound to point 1 of 4.2.5. SettaSezione must set Sezione before ReLoad writes the
' stored Accesso into the combo. Controlla reads the value back before the base check.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Problemi

Public Class ctr74_Sezione_4_2_5
    Inherits ctrCompilazioneBase

#Region "Componenti"
    Private WithEvents cmbAccesso As CompilaCombo

    Private derogaAccesso As ctrDeroga
#End Region
    Private Sezione As CompilazioneSezione74_3_2_5

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Only Altro is passed as the values list.
        cmbAccesso = New CompilaCombo(GetType(CompilazioneSezione74_3_2_5.TIPO_ACCESSO_ESTERNO), CompilazioneSezione74_3_2_5.TIPO_ACCESSO_ESTERNO.Altro)
        cmbAccesso.Testo = "Accesso dall'esterno"
        derogaAccesso = New ctrDeroga()
        Aggiungi(cmbAccesso, derogaAccesso)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_2_5)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaAccesso.New_Load("4.2.5", "1")
    End Sub

#Region "Gestione dei dati"
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Resume Next skips an Accesso value that the combo cannot take, instead of letting ReLoad
        ' fail.
        On Error Resume Next
        With Sezione
            cmbAccesso.SelectedValue = .Accesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Accesso = cmbAccesso.SelectedValue
        End With
    End Sub

#End Region

End Class
