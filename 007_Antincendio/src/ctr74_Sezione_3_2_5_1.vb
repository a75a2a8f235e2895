Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_2_5_1
    Inherits ctrCompilazioneBase

    'Dichiarazioni delle variabili globali private
    Private WithEvents cmbSenso As CompilaCombo
    Private txtAltezza As CompilaNumero
    Private txtLarghezza As CompilaNumero
    Private chkClasse As CompilaCheckBox

    Private derogaSenso As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaLarghezza As ctrDeroga
    Private derogaClasse As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_5_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbSenso = New CompilaCombo(GetType(CompilazioneSezione.TIPO_SENSO_APERTURA), 1)
        Me.cmbSenso.Testo = "Senso di apertura delle porte"

        Me.derogaSenso = New ctrDeroga()
        Me.Aggiungi(cmbSenso, derogaSenso)

        'Altezza e larghezza
        Me.txtAltezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 2.0)
        Me.txtAltezza.Testo = "Altezza minima delle porte apribili verso esterno"
        Me.txtAltezza.UnitàDiMisura = "m"
        ' Stays disabled until cmb1_SelectedIndexChanged runs with value 0 selected.
        Me.txtAltezza.Enabled = False

        Me.derogaAltezza = New ctrDeroga()
        Me.Aggiungi(txtAltezza, derogaAltezza)

        Me.txtLarghezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 0.6)
        Me.txtLarghezza.Testo = "Larghezza minima delle porte apribili verso esterno"
        Me.txtLarghezza.UnitàDiMisura = "m"
        Me.txtLarghezza.Enabled = False

        Me.derogaLarghezza = New ctrDeroga()
        Me.Aggiungi(txtLarghezza, derogaLarghezza)

        'Classe
        Me.chkClasse = New CompilaCheckBox(False)
        Me.chkClasse.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"

        Me.derogaClasse = New ctrDeroga()
        Me.Aggiungi(chkClasse, derogaClasse)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Fields are filled before the four panels are loaded with identifiers 1.a to 1.d.
        ScriviCampiNelControllo()

        Me.derogaSenso.New_Load("3.2.5.1", "1.a")
        Me.derogaAltezza.New_Load("3.2.5.1", "1.b")
        Me.derogaLarghezza.New_Load("3.2.5.1", "1.c")
        Me.derogaClasse.New_Load("3.2.5.1", "1.d")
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
        If Me.Sezione Is Nothing Then Exit Sub
        With Me.Sezione
            Me.cmbSenso.SelectedValue = .Senso
            chkClasse.Checked = .Classe
            Me.txtAltezza.Value = .Altezza
            Me.txtLarghezza.Value = .Larghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Height and width are read back even while disabled, so values typed earlier stay in the
        ' section after the direction changes.
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione

            .Senso = Me.cmbSenso.SelectedValue
            .Classe = chkClasse.Checked
            .Altezza = Me.txtAltezza.Value
            .Larghezza = Me.txtLarghezza.Value

        End With
    End Sub

    Private Sub cmb1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSenso.SelectedIndexChanged
        '---------------------------------------------------------------------------------------------------
        'Abilito tutti i campi dell'altezza
        '---------------------------------------------------------------------------------------------------
        If Me.cmbSenso.SelectedValue = 0 Then
            Me.txtAltezza.Enabled = True
            Me.txtLarghezza.Enabled = True
        Else
            Me.txtAltezza.Enabled = False
            Me.txtLarghezza.Enabled = False
        End If
    End Sub

End Class
