Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_3_1
    Inherits ctrCompilazioneBase

    Private cmbPareteAdiacente As CompilaCombo
    Private cmbREIAdiacente As CompilaCombo

    Private cmbPareteComune As CompilaCombo
    Private cmbREIComune As CompilaCombo

    Private derogaPareteAdiacente As ctrDeroga
    Private derogaREIAdiacente As ctrDeroga

    Private derogaPareteComune As ctrDeroga
    Private derogaREIComune As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_3_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Both wall combos list TIPO_PARETE and start on CLS, and they are read and written
        ' independently of each other.
        cmbPareteAdiacente = New CompilaCombo(GetType(CompilazioneSezione74_3_2_3_1.TIPO_PARETE), CompilazioneSezione74_3_2_3_1.TIPO_PARETE.CLS)
        With cmbPareteAdiacente
            .Testo = "Parete adiacente alla parete dell'edificio"
        End With
        derogaPareteAdiacente = New ctrDeroga
        Aggiungi(cmbPareteAdiacente, derogaPareteAdiacente)

        cmbREIAdiacente = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), CompilazioneSezione.TIPO_REI.REI_NESSUNO)
        With cmbREIAdiacente
            .Testo = "Resistenza al fuoco"
        End With
        derogaREIAdiacente = New ctrDeroga
        Aggiungi(cmbREIAdiacente, derogaREIAdiacente)

        cmbPareteComune = New CompilaCombo(GetType(CompilazioneSezione74_3_2_3_1.TIPO_PARETE), CompilazioneSezione74_3_2_3_1.TIPO_PARETE.CLS)
        With cmbPareteComune
            .Testo = "Parete in comune con l'edificio"
        End With
        derogaPareteComune = New ctrDeroga
        Aggiungi(cmbPareteComune, derogaPareteComune)

        ' The adjacent REI combo gets only the enum type and REI_NESSUNO, but this one also
        ' receives REI_15, REI_30, REI_60 and REI_90 as extra constructor arguments.
        cmbREIComune = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), CompilazioneSezione.TIPO_REI.REI_NESSUNO, CompilazioneSezione.TIPO_REI.REI_15, CompilazioneSezione.TIPO_REI.REI_30, CompilazioneSezione.TIPO_REI.REI_60, CompilazioneSezione.TIPO_REI.REI_90)
        With cmbREIComune
            .Testo = "Resistenza al fuoco"
        End With
        derogaREIComune = New ctrDeroga
        Aggiungi(cmbREIComune, derogaREIComune)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' Each derogation key pairs the section number with the item of its combo, following the
        ' order in which the controls were added.
        derogaPareteAdiacente.New_Load("7.1.3.1", "1.a")
        derogaREIAdiacente.New_Load("7.1.3.1", "1.b")
        derogaPareteComune.New_Load("7.1.3.1", "2.c")
        derogaREIComune.New_Load("7.1.3.1", "2.d")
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
            cmbPareteAdiacente.SelectedValue = .PareteAdiacente
            cmbREIAdiacente.SelectedValue = .REIAdiacente
            cmbPareteComune.SelectedValue = .PareteComune
            cmbREIComune.SelectedValue = .REIComune
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Each assignment is independent under On Error Resume Next, so a combo value that does
        ' not convert leaves only that one property unchanged.
        On Error Resume Next
        With Sezione
            .PareteAdiacente = cmbPareteAdiacente.SelectedValue
            .REIAdiacente = cmbREIAdiacente.SelectedValue
            .PareteComune = cmbPareteComune.SelectedValue
            .REIComune = cmbREIComune.SelectedValue
        End With
    End Sub

End Class
