Imports TERMOLOG

Public Class ctr74_Sezione_3_2_3_1
    Inherits ctrCompilazioneBase
    Dim cmbPareteAdiacente As CompilaCombo
    Dim cmbREIAdiacente As CompilaCombo
    Dim cmbPareteComune As CompilaCombo
    Dim cmbREIComune As CompilaCombo

    Dim derogaPareteAdiacente As ctrDeroga
    Dim derogaREIAdiacente As ctrDeroga
    Dim derogaPareteComune As ctrDeroga
    Dim derogaREIComune As ctrDeroga

    Dim Sezione As Archivi.Antincendio.CompilazioneSezione74_3_2_3_1

#Region "Inizializza Controllo"
    Protected Overrides Sub Init_Controllo()
        ' inizializza
        MyBase.Init_Controllo()

        ' Both wall-type combos receive the same extra array {2}, so they are built the same way
        ' apart from label and panel.
        cmbPareteAdiacente = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_2_3_1.TIPO_PARETE), New UInteger() {2})
        cmbPareteAdiacente.Testo = "Parete adiacente alla parete dell'edificio"
        derogaPareteAdiacente = New ctrDeroga
        Aggiungi(cmbPareteAdiacente, derogaPareteAdiacente)

        cmbREIAdiacente = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_REI), New UInteger() {0})
        cmbREIAdiacente.Testo = "Resistenza al fuoco"
        derogaREIAdiacente = New ctrDeroga
        Aggiungi(cmbREIAdiacente, derogaREIAdiacente)

        cmbPareteComune = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione74_3_2_3_1.TIPO_PARETE), New UInteger() {2})
        cmbPareteComune.Testo = "Parete in comune con l'edificio"
        derogaPareteComune = New ctrDeroga
        Aggiungi(cmbPareteComune, derogaPareteComune)

        ' This REI combo receives {0, 1, 2, 3, 4}, while the adjacent-wall REI combo receives only
        ' {0}, so the two resistance fields are not configured alike.
        cmbREIComune = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_REI), New UInteger() {0, 1, 2, 3, 4})
        cmbREIComune.Testo = "Resistenza al fuoco"
        derogaREIComune = New ctrDeroga
        Aggiungi(cmbREIComune, derogaREIComune)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione74_3_2_3_1)
    End Sub
#End Region

#Region "Metodi Pubblici Override"

    Protected Overrides Sub ReLoad()
        ' richiama funzione base
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaPareteAdiacente.New_Load("3.2.3.1", "1.a")
        derogaREIAdiacente.New_Load("3.2.3.1", "1.b")
        derogaPareteComune.New_Load("3.2.3.1", "2.c")
        ' The clause codes follow the combos in declaration order; swapping two lines would attach
        ' a panel to the wrong clause.
        derogaREIComune.New_Load("3.2.3.1", "2.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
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
        ' Each failing assignment is skipped and the rest still run, so a partly filled section
        ' can reach MyBase.Controlla.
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
