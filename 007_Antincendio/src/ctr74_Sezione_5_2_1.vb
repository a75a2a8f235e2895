''' <summary>
''' Edits the installation place of a CompilazioneSezione74_5_2_1 object through one combo box
''' paired with a deroga panel. ReLoad puts the stored value into the combo and loads the panel with
''' section "5.2.1", item "1". Controlla reads the selection back into the section before the base
''' check.
''' </summary>
Public Class ctr74_Sezione_5_2_1
    Inherits ctrCompilazioneBase
    Private cmbLuogo As CompilaCombo
    Private derogaLuogo As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_2_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The combo is built on the TIPO_LUOGO_INTERNO_N enum type and offers the values 0 to 3.
        Me.cmbLuogo = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_2_1.TIPO_LUOGO_INTERNO_N), 0, 1, 2, 3)
        Me.cmbLuogo.Testo = "Luogo di installazione"
        Me.derogaLuogo = New ctrDeroga
        Me.Aggiungi(Me.cmbLuogo, Me.derogaLuogo)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaLuogo.New_Load("5.2.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function


    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub


    Private Sub ScriviCampiNelControllo()
        ' If copying the stored value into SelectedValue fails, the error is skipped silently and
        ' the combo keeps its previous selection.
        On Error Resume Next
        With Me.Sezione
            Me.cmbLuogo.SelectedValue = .Luogo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            ' SelectedValue is converted implicitly to the section's type; a failed conversion
            ' leaves Luogo unchanged without an error.
            .Luogo = Me.cmbLuogo.SelectedValue
        End With
    End Sub

End Class
