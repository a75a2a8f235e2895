' Lets the user fill in section 8.1.5: which rooms are in communication, and whether a risk
' assessment for ventilation was carried out, with a waiver panel on the assessment. As in the
' other section controls, ReLoad fills the controls from the section and Controlla copies them
' back before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_8_1_5
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Only the assessment check box has a waiver panel; this combo has none.
    ''' </summary>
    Dim cmbLocali As CompilaCombo
    Dim chkValutazione As CompilaCheckBox

    Dim derogaValutazione As ctrDeroga


    Private Sezione As CompilazioneSezione74_8_1_5

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        cmbLocali = New CompilaCombo(GetType(CompilazioneSezione74_8_1_5.TIPO_LUOGO_LOCALI_COMUNICAZIONE))
        cmbLocali.Testo = "Locali in comunicazione"
        Aggiungi(cmbLocali)

        chkValutazione = New CompilaCheckBox(False)
        chkValutazione.Testo = "Escuzione valutazione rischi ai fini della ventilazione"
        derogaValutazione = New ctrDeroga
        Aggiungi(chkValutazione, derogaValutazione)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' The base reload runs first, then the controls are filled, then the single waiver panel is
    ''' bound to section "8.1.5", item 1.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaValutazione.New_Load("8.1.5", "1")

    End Sub

    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Each failing assignment is skipped, so one bad field does not stop the other.
        On Error Resume Next
        With Sezione
            cmbLocali.SelectedValue = .Locali
            chkValutazione.Checked = .Valutazione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        On Error Resume Next

        With Sezione

            .Locali = cmbLocali.SelectedValue
            .Valutazione = chkValutazione.Checked
        End With

    End Sub
End Class
