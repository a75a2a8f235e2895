' Builds the panel for compartmentation toward the main works and plants: one checkbox for fire
' dampers, paired with a deroga panel bound to point 1 of 4.2.6. Its data lives in a
' CompilazioneSezione74_4_1_2. SettaSezione sets it before ReLoad writes the Serrande flag into
' the checkbox, and Controlla reads the flag back.
Imports TERMOLOG.Archivi.Antincendio


''' <summary>4.2.6 Compartimentazione verso opere e impianti principali</summary>
Public Class ctr74_Sezione_4_2_6
    Inherits ctrCompilazioneBase

#Region "Componenti"
    Private chkSerrande As CompilaCheckBox

    Private derogaSerrande As ctrDeroga
#End Region
    Private Sezione As CompilazioneSezione74_4_1_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkSerrande = New CompilaCheckBox(False)
        chkSerrande.Testo = "Presenza serrande tagliafuoco"
        derogaSerrande = New ctrDeroga()
        Aggiungi(chkSerrande, derogaSerrande)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_4_1_2)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaSerrande.New_Load("4.2.6", "1")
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
        ' Resume Next lets ReLoad continue even if the stored flag cannot be assigned to the
        ' checkbox.
        On Error Resume Next

        With Sezione
            chkSerrande.Checked = .Serrande
        End With
    End Sub
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Serrande = chkSerrande.Checked
        End With
    End Sub
#End Region

End Class
