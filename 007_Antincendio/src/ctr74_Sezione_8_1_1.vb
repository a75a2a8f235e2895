' Edits a section with one combo for the installation place, paired with a derogation panel loaded
' for item 1 of section 8.1.1. ReLoad shows the stored value, and Controlla writes the selection
' back before the base validation.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_8_1_1
    Inherits ctrCompilazioneBase

#Region " --- C O S T R U T T O R I --- "

    Public Sub New()
        Call MyBase.New()
        Call InitializeComponent()
    End Sub

#End Region

#Region " --- D I C H I A R A Z I O N I --- "

    Private WithEvents cmbLuogo As CompilaCombo
    Private derogaLuogo As ctrDeroga
    Private Sezione As CompilazioneSezione74_8_1_1

#End Region

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        ' The second argument lists the values 0 to 4 of TIPO_LUOGO_INSTALLAZIONE_7 to offer, so
        ' any change to that enumeration needs this list checked too.
        cmbLuogo = New CompilaCombo(GetType(CompilazioneSezione74_8_1_1.TIPO_LUOGO_INSTALLAZIONE_7), {0, 1, 2, 3, 4})
        cmbLuogo.Testo = "Luogo di installazione"
        derogaLuogo = New ctrDeroga
        Call Aggiungi(cmbLuogo, derogaLuogo)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaLuogo.New_Load("8.1.1", "1")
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
            cmbLuogo.SelectedValue = .Luogo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            ' If the assignment fails, the error is skipped and the previous Luogo is kept.
            .Luogo = cmbLuogo.SelectedValue
        End With
    End Sub

End Class
