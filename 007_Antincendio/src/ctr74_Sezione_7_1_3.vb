' Edits section 7.1.3 with one check box for the fire-reaction class of the materials, paired with
' the derogation for item "1". SettaSezione stores the section object, ReLoad copies its Classe
' flag into the box and loads the derogation, and Controlla copies the box back before the base
' check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_3
    Inherits ctrCompilazioneBase

    Private chkClasse As CompilaCheckBox
    Private derogaClasse As ctrDeroga

    Private Sezione As CompilazioneSezione74_7_1_3

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        '7.1.3
        chkClasse = New CompilaCheckBox(False)
        With chkClasse
            .Testo = "Materiali di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        End With
        derogaClasse = New ctrDeroga
        Aggiungi(chkClasse, derogaClasse)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaClasse.New_Load("7.1.3", "1")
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
            chkClasse.Checked = .Classe
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' An error here, for example when SettaSezione was never called, is skipped, so Controlla
        ' still reaches the base check.
        On Error Resume Next
        With Sezione
            .Classe = chkClasse.Checked
        End With
    End Sub

End Class
