' Builds the form for section 5.1.1, which has a single installation-place combo paired with one
' derogation panel. ReLoad moves the place from the CompilazioneSezione74_5_1_1 record into the
' combo, and Controlla moves it back before the base check runs.
Imports TERMOLOG

Public Class ctr74_Sezione_5_1_1
    Inherits ctrCompilazioneBase

    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_5_1_1

#Region "Inizializzazioni"

    Private cmbLuogo As CompilaCombo
    Private derogaLuogo As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbLuogo = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_5_1_1.TIPO_LUOGO_INTERNO), 0, 1, 2)
        cmbLuogo.Testo = "Luogo di installazione"
        derogaLuogo = New ctrDeroga
        Aggiungi(cmbLuogo, derogaLuogo)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' The panel is loaded with item key 1 of section 5.1.1 after the combo has been filled.
        derogaLuogo.New_Load("5.1.1", "1")

    End Sub
#End Region

#Region "controlla e Registra"

    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla

    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()


    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors during the copy are skipped rather than raised, in both directions.
        On Error Resume Next
        With Sezione
            cmbLuogo.SelectedValue = .Luogo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione

            .Luogo = cmbLuogo.SelectedValue


        End With
    End Sub

#End Region
End Class
