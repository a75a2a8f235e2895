Imports TERMOLOG.Problemi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.ArchiviUI.Macro
''' <summary>4.2.3.1 Centrale elettrica di continuità</summary>
Public Class ctr74_Sezione_4_2_3_1
    Inherits ctrCompilazioneBase

#Region "Componenti"
    Private cmbPareteAdiacente As CompilaCombo
    Private cmbREIAdiacente As CompilaCombo
    Private cmbPareteComune As CompilaCombo
    Private cmbREIComune As CompilaCombo

    Private derogaPareteAdiacente As ctrDeroga
    Private derogaREIAdiacente As ctrDeroga
    Private derogaPareteComune As ctrDeroga
    Private derogaREIComune As ctrDeroga
#End Region
    ''' <summary>
    ''' Typed view of the section being compiled. It is set only by SettaSezione and stays Nothing
    ''' until then.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_2_3_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()


        '----------------------------------------------------------------------------------------------
        cmbPareteAdiacente = New CompilaCombo(GetType(CompilazioneSezione74_3_2_3_1.TIPO_PARETE), CompilazioneSezione74_3_2_3_1.TIPO_PARETE.Incombustibile)
        cmbPareteAdiacente.Testo = "Parete adiacente alla parete dell'edificio"
        derogaPareteAdiacente = New ctrDeroga()
        Aggiungi(cmbPareteAdiacente, derogaPareteAdiacente)


        ' The adjacent-wall resistance combo is passed only NC after the enum type. The
        ' common-wall resistance combo below is passed NC and REI_30 through REI_120.
        cmbREIAdiacente = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), CompilazioneSezione.TIPO_REI.NC)
        cmbREIAdiacente.Testo = "Resistenza al fuoco"
        derogaREIAdiacente = New ctrDeroga()
        Aggiungi(cmbREIAdiacente, derogaREIAdiacente)

        '------------------------------------------------------------------------------------------------
        cmbPareteComune = New CompilaCombo(GetType(CompilazioneSezione74_3_2_3_1.TIPO_PARETE), CompilazioneSezione74_3_2_3_1.TIPO_PARETE.Incombustibile)
        cmbPareteComune.Testo = "Parete in comune con l'edificio"
        derogaPareteComune = New ctrDeroga()
        Aggiungi(cmbPareteComune, derogaPareteComune)


        cmbREIComune = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), CompilazioneSezione.TIPO_REI.NC, CompilazioneSezione.TIPO_REI.REI_30, CompilazioneSezione.TIPO_REI.REI_60, CompilazioneSezione.TIPO_REI.REI_90, CompilazioneSezione.TIPO_REI.REI_120)
        cmbREIComune.Testo = "Resistenza al fuoco"
        derogaREIComune = New ctrDeroga()
        Aggiungi(cmbREIComune, derogaREIComune)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' DirectCast throws InvalidCastException for any other section type, so this panel can
        ' only compile a CompilazioneSezione74_3_2_3_1.
        Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_2_3_1)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' The point codes put the adjacent-wall pair under 1 and the common-wall pair under 2, in
        ' the same order the controls were added in Init_Controllo.
        derogaPareteAdiacente.New_Load("4.2.3.1", "1.a")
        derogaREIAdiacente.New_Load("4.2.3.1", "1.b")
        derogaPareteComune.New_Load("4.2.3.1", "2.c")
        derogaREIComune.New_Load("4.2.3.1", "2.d")
    End Sub

#Region "Gestione dei dati"
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub
    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a failing assignment, such as a stored value the combo cannot select,
        ' is skipped and the remaining combos are still written.
        On Error Resume Next
        With Sezione
            cmbPareteAdiacente.SelectedValue = .PareteAdiacente
            cmbREIAdiacente.SelectedValue = .REIAdiacente
            cmbPareteComune.SelectedValue = .PareteComune
            cmbREIComune.SelectedValue = .REIComune
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Any assignment that fails is skipped silently and that section field keeps its previous
        ' value. Controlla still goes on to the base check.
        On Error Resume Next

        With Sezione

            .PareteAdiacente = cmbPareteAdiacente.SelectedValue
            .REIAdiacente = cmbREIAdiacente.SelectedValue
            .PareteComune = cmbPareteComune.SelectedValue
            .REIComune = cmbREIComune.SelectedValue

        End With
    End Sub

#End Region
End Class
