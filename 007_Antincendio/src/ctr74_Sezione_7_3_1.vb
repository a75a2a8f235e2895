''' <summary>
''' Edits a section of kind CompilazioneSezione74_7_3_1 through one check box. ReLoad copies the
''' stored value into the box, and Controlla copies it back before delegating the check to the base
''' class.
''' </summary>
Public Class ctr74_Sezione_7_3_1
    Inherits ctrCompilazioneBase

    Private chkApparecchi As CompilaCheckBox
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_3_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkApparecchi = New CompilaCheckBox()
        chkApparecchi.Testo = "Installazione di apparecchi per la produzione di calore nello stesso locale di consumazione dei pasti"
        Me.Aggiungi(chkApparecchi)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' DirectCast raises InvalidCastException for any other section type.
        Sezione = DirectCast(SezioneInCompilazione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_3_1)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Me.ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Reading first leaves Sezione updated even when the base check returns False.
        Me.LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next, a failed assignment is skipped silently.
        On Error Resume Next
        With Sezione
            Me.chkApparecchi.Checked = .Apparecchi
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Apparecchi = Me.chkApparecchi.Checked
        End With
    End Sub
End Class
