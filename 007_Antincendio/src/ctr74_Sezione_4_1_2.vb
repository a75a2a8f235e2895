' Edits a single flag, the presence of fire dampers, paired with a deroga control. ReLoad copies
' the stored value into the checkbox and loads the deroga with codes 4.1.2 and 1. Controlla writes
' the checkbox back to the section object set by SettaSezione, then returns the base check.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_1_2

Public Class ctr74_Sezione_4_1_2
    Inherits ctrCompilazioneBase
    Dim chkSerrande As CompilaCheckBox
    Dim derogaSerrande As ctrDeroga
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_1_2
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkSerrande = New CompilaCheckBox(False)
        chkSerrande.Testo = "Presenza serrande tagliafuoco"
        derogaSerrande = New ctrDeroga
        Aggiungi(chkSerrande, derogaSerrande)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaSerrande.New_Load("4.1.2", "1")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function
    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Resume Next stops an empty Sezione, as before SettaSezione has run, from raising here;
        ' the checkbox is simply left unchanged.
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
End Class
