''' <summary>
''' Edits one compilation section through two choice lists and two numeric distance fields, each
''' distance paired with its own ctrDeroga. Init_Controllo builds the controls, SettaSezione keeps
''' the section object they map to, ReLoad copies the section into the controls and then loads both
''' derogations, and Controlla copies the controls back into the section before the base validation
''' runs. The section must therefore be set before ReLoad or Controlla is called.
''' </summary>
Public Class ctr74_Sezione_8_1_6
    Inherits ctrCompilazioneBase

    Private listValutazione As CompilaScelta
    Private listMisure As CompilaScelta

    Private txtDistanza As CompilaNumero


    Private txtDistanzaDeposito As CompilaNumero

    Private derogaDistanza As ctrDeroga
    Private derogaDistanzaDeposito As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Each CompilaScelta is built from the type of an enum nested in the section class rather
        ' than from a list of strings.
        listValutazione = New CompilaScelta(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6.TIPO_VALUTAZIONE_RISCHIO))
        listValutazione.Testo = "Elementi per la valutazione del rischio dovuto alla presenza delle linee di alimentazione del gas all’interno dell’ambiente"
        Me.Aggiungi(listValutazione)

        listMisure = New CompilaScelta(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_8_1_6.TIPO_MISURE_COMPENSATIVE))
        listMisure.Testo = "Misure compensative"
        Me.Aggiungi(listMisure)


        ' Built with the OnMinore condition and the value 4; passing derogaDistanza to the same
        ' Aggiungi call is what pairs the field with its derogation control.
        txtDistanza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4)
        txtDistanza.Testo = "Distanza tra il piano di calpestio e gli elementi radianti (d)"
        txtDistanza.UnitàDiMisura = "m"

        derogaDistanza = New ctrDeroga()
        Me.Aggiungi(txtDistanza, derogaDistanza)

        ' Same pattern as the first distance, with 1.5F written as a Single literal.
        txtDistanzaDeposito = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 1.5F)
        txtDistanzaDeposito.Testo = "Distanza tra elementi radianti ed eventuali materiali combustibili in deposito"
        txtDistanzaDeposito.UnitàDiMisura = "m"

        derogaDistanzaDeposito = New ctrDeroga()
        Me.Aggiungi(txtDistanzaDeposito, derogaDistanzaDeposito)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The general section is assigned to a field of the 74_8_1_6 type without an explicit
        ' cast, so a section of any other type fails at this assignment.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The fields are written before the derogations are loaded; the two calls below pair
        ' section 8.1.6 with items 3 and 4.
        ScriviCampiNelControllo()

        ''''''''DEROGHE
        derogaDistanza.New_Load("8.1.6", "3")
        derogaDistanzaDeposito.New_Load("8.1.6", "4")


    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Values go into the section before the base check, so whatever the base validation reads
        ' from the section is already current.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function


    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub


    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next a failing assignment, including every one when Sezione is
        ' Nothing, is skipped and the next line still runs.
        On Error Resume Next
        With Sezione
            listValutazione.Value = .Valutazione
            listMisure.Value = .Misure

            txtDistanza.Value = .Distanza

            txtDistanzaDeposito.Value = .DistanzaDeposito
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Valutazione = listValutazione.Value
            .Misure = listMisure.Value

            .Distanza = txtDistanza.Value

            .DistanzaDeposito = txtDistanzaDeposito.Value

        End With
    End Sub


End Class
