' Edits one checkbox of a fire-safety section, whether the premises are for exclusive use, paired
' with a derogation panel bound to point 1 of 6.1.1. ReLoad writes the stored value into the
' checkbox before binding the panel, and Controlla reads it back into the section before the base
' validation.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_6_1_1
    Inherits ctrCompilazioneBase


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkLuogoUsoEsclusivo = New CompilaCheckBox(False)
        chkLuogoUsoEsclusivo.Testo = "Locale ad uso esclusivo o locali in cui si svolgono le lavorazioni"
        Me.derogaLuogoUsoEsclusivo = New ctrDeroga
        Aggiungi(chkLuogoUsoEsclusivo, derogaLuogoUsoEsclusivo)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaLuogoUsoEsclusivo.New_Load("6.1.1", "1")


    End Sub

    ''' <summary>
    ''' The copy into Sezione must come before MyBase.Controlla so that validation sees the user's
    ''' current choice.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors are swallowed, so a failing read leaves the checkbox unchanged instead of
        ' stopping the reload.
        On Error Resume Next
        With Me.Sezione
            chkLuogoUsoEsclusivo.Checked = .LuogoUsoEsclusivo

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .LuogoUsoEsclusivo = chkLuogoUsoEsclusivo.Checked

        End With
    End Sub


#Region " Sezione Compilazione "
    Private Sezione As CompilazioneSezione74_6_1_1

    Private chkLuogoUsoEsclusivo As CompilaCheckBox

    Private derogaLuogoUsoEsclusivo As ctrDeroga

#End Region

End Class
