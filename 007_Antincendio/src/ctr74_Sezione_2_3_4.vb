' Lets the user edit section 2.3.4 of a CompilazioneSezione74_2_3_4 through two checkboxes and a
' combo, each paired with a ctrDeroga. SettaSezione stores the section object, ReLoad copies its
' values into the controls and binds each deroga to an item code, and Controlla copies the
' controls back before the base check. No control depends on another, so none is ever disabled
' here.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_3_4
    Inherits ctrCompilazioneBase

    Private chkRegolaArte As CompilaCheckBox
    Private chkPosizioneRaggiungibile As CompilaCheckBox
    Private cmbInterruttore As CompilaCombo

    Private derogaRegolaArte As ctrDeroga
    Private derogaPosizioneRaggiungibile As ctrDeroga
    Private derogaInterruttore As ctrDeroga

    ''' <summary>
    ''' Set by SettaSezione through an implicit conversion that fails at run time if the object
    ''' passed is not a CompilazioneSezione74_2_3_4.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_4


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkRegolaArte = New CompilaCheckBox(False)
        chkRegolaArte.Testo = "Impianto realizzato in conformità alla regola dell'arte"
        derogaRegolaArte = New ctrDeroga()
        Me.Aggiungi(chkRegolaArte, derogaRegolaArte)

        chkPosizioneRaggiungibile = New CompilaCheckBox(False)
        chkPosizioneRaggiungibile.Testo = "Interruttore generale collocato in posizione facilmente raggiungibile e segnalata"
        derogaPosizioneRaggiungibile = New ctrDeroga()
        Me.Aggiungi(chkPosizioneRaggiungibile, derogaPosizioneRaggiungibile)

        cmbInterruttore = New CompilaCombo(GetType(CompilazioneSezione74_2_3_4.TIPO_INSTALLAZIONE_INTERRUTORE), {4})
        cmbInterruttore.Testo = "Installazione interruttore"
        derogaInterruttore = New ctrDeroga()
        Me.Aggiungi(cmbInterruttore, derogaInterruttore)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' The deroghe are bound after the values are written, with item codes 1, 2.b and 2.c in
        ' the order the controls were added.
        derogaRegolaArte.New_Load("2.3.4", "1")
        derogaPosizioneRaggiungibile.New_Load("2.3.4", "2.b")
        derogaInterruttore.New_Load("2.3.4", "2.c")
    End Sub

    ''' <summary>
    ''' Writes the controls into Sezione before the base check, so it validates the current entries.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under Resume Next a failing assignment is skipped and the remaining controls are still
        ' filled.
        On Error Resume Next
        With Sezione
            chkRegolaArte.Checked = .RegolaArte
            chkPosizioneRaggiungibile.Checked = .PosizioneRaggiungibile
            cmbInterruttore.SelectedValue = .Interruttore
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        On Error Resume Next

        ' The combo's SelectedValue is stored as is in Interruttore, whatever value the combo
        ' currently holds.
        With Sezione
            .RegolaArte = chkRegolaArte.Checked
            .PosizioneRaggiungibile = chkPosizioneRaggiungibile.Checked
            .Interruttore = cmbInterruttore.SelectedValue
        End With

    End Sub
End Class
