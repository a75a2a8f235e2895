' Shows one yes/no check on the maintenance and inspection duties for appliances, plants and
' installation rooms, paired with a deroga control for item 1 under 2.3.8. SettaSezione supplies
' the CompilazioneSezione74_2_3_8 record, ReLoad writes its answer into the checkbox and loads the
' deroga, and Controlla copies the answer back before the base check runs.
Partial Public Class ctr74_Sezione_2_3_8
    Inherits ctrCompilazioneBase

    Private chkObblighiManutenzione As CompilaCheckBox
    Private derogaObblighiManutenzione As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_8


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkObblighiManutenzione = New CompilaCheckBox(False)
        chkObblighiManutenzione.Testo = "Obblighi di manutenzione e controllo degli apparecchi, degli impianti e dei luoghi di installazione secondo la legislazione vigente, le istruzioni dei fabbricanti di prodotti, apparecchi e dispositivi, le indicazioni fornite dal progettista e/o dall’installatore"
        derogaObblighiManutenzione = New ctrDeroga()
        MyBase.Aggiungi(chkObblighiManutenzione, derogaObblighiManutenzione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' A narrowing conversion from the base type; another section type fails at run time.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overloads Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaObblighiManutenzione.New_Load("2.3.8", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        ' Adds nothing to the base; the answer reaches the record only through Controlla.
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.Sezione
            chkObblighiManutenzione.Checked = .ObblighiManutenzione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' A failing assignment, such as one made when Sezione is Nothing, is skipped silently, so
        ' nothing is stored and no error is reported.
        On Error Resume Next
        With Me.Sezione
            .ObblighiManutenzione = chkObblighiManutenzione.Checked
        End With
    End Sub

End Class
