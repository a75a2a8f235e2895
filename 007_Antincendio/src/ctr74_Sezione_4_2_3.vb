' Edits a room section with a class checkbox and the room height Hl, each paired with a deroga
' control loaded with codes 4.2.3 and 1 or 2. Besides the usual copy between the section object
' and the inputs in ReLoad and Controlla, each height change compares Hl with a minimum. That
' minimum is chosen from the generators' capacity stored in the current practice, and the result
' sets or clears a deroga message on the input.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_3

Public Class ctr74_Sezione_4_2_3
    Inherits ctrCompilazioneBase
    Dim chkClasse As CompilaCheckBox
    Dim derogaAltezza As ctrDeroga
    Dim derogaClasse As ctrDeroga
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_3
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkClasse = New CompilaCheckBox(False)
        chkClasse.Testo = "Materiali di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        derogaClasse = New ctrDeroga
        Aggiungi(chkClasse, derogaClasse)

        txtAltezza = New CompilaNumero
        txtAltezza.Testo = "Altezza del locale di installazione (Hl)"
        txtAltezza.UnitàDiMisura = "m"
        derogaAltezza = New ctrDeroga
        Aggiungi(txtAltezza, derogaAltezza)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaClasse.New_Load("4.2.3", "1")
        derogaAltezza.New_Load("4.2.3", "2")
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
            chkClasse.Checked = .Classe
            txtAltezza.Value = .Altezza
        End With

    End Sub
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Classe = chkClasse.Checked
            .Altezza = txtAltezza.Value
        End With

    End Sub

    Private Sub txtAltezza_ValueChanged(sender As Object, e As EventArgs) Handles txtAltezza.ValueChanged
        On Error Resume Next
        Dim Potenza As Single, Altezza As Single, AltezzaMin As Single
        ' With no height or no capacity there is nothing to compare, so any deroga message is
        ' cleared.
        If txtAltezza.Value Is Nothing OrElse
                CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori Is Nothing Then
            txtAltezza.SettaDeroga(String.Empty)
        Else
            Potenza = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori.Value
            Altezza = txtAltezza.Value.Value

            ' Thresholds in kW: up to 350 needs 2 m, over 350 up to 580 needs 2.3 m, and above 580
            ' needs 2.6 m. For example, a capacity of 400 with a height of 2.2 gives 2.2 < 2.3, so
            ' the message reports 400 kW and 2.3 m.
            If Potenza <= 350 Then AltezzaMin = 2
            If Potenza > 350 And Potenza <= 580 Then AltezzaMin = 2.3
            If Potenza > 580 Then AltezzaMin = 2.6

            If Altezza < AltezzaMin Then
                txtAltezza.SettaDeroga(String.Format("Per impianti con portata {0} kW l'altezza deve essere superiore a {1} m", Potenza, AltezzaMin))
            Else
                txtAltezza.SettaDeroga(String.Empty)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Makes derogaAltezza visible whenever the input raises its Deroga event; nothing in this
    ''' class hides it again.
    ''' </summary>
    Private Sub txtAltezza_Deroga(sender As Object, e As EventArgs) Handles txtAltezza.Deroga
        derogaAltezza.Visible = True
    End Sub
End Class
