' Edits section 3.2.3: a material-class check box and the room height Hl, each paired with a
' ctrDeroga panel with clause codes 1 and 2. The values make the usual load and save round trip
' through Sezione. Every change of the height is also checked against a minimum that depends on
' the plant capacity stored in the main section 74 object. A height that fails the check raises a
' deroga on the field and shows its panel.
Imports TERMOLOG

Public Class ctr74_Sezione_3_2_3
    Inherits ctrCompilazioneBase
    Private WithEvents txtAltezza As CompilaNumero
    Private chkClasse As CompilaCheckBox

    Dim derogaAltezza As ctrDeroga
    Dim derogaClasse As ctrDeroga

    Dim Sezione As Archivi.Antincendio.CompilazioneSezione74_3_2_3

#Region "Inizializza Controllo"
    Protected Overrides Sub Init_Controllo()
        ' inizializza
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

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione74_3_2_3)
    End Sub
#End Region


#Region "Metodi Pubblici Override"

    Protected Overrides Sub ReLoad()
        ' richiama funzione base
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaClasse.New_Load("3.2.3", "1")
        derogaAltezza.New_Load("3.2.3", "2")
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

#End Region

    Private Sub txtAltezza_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltezza.ValueChanged
        On Error Resume Next
        Dim Portata As Single
        Dim Altezza As Single
        Dim HlMin As Single

        ' With no height or no plant capacity there is nothing to compare, so any earlier deroga
        ' message is cleared.
        If Not txtAltezza.Value.HasValue OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.HasValue Then
            txtAltezza.SettaDeroga(String.Empty)
            Exit Sub
        End If

        Portata = CType(clPratica.Archivio.Pratica.CompilazioneSezione, Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.Value
        Altezza = txtAltezza.Value.Value

        ' The minimum height depends on capacity in kW: up to 350 gives 2 m, above 350 up to 580
        ' gives 2.3 m, and above 580 gives 2.6 m. For example, capacity 400 with height 2.1 gives
        ' HlMin 2.3 and a deroga message.
        If Portata <= 350 Then HlMin = 2
        If Portata > 350 AndAlso Portata <= 580 Then HlMin = 2.3
        If Portata > 580 Then HlMin = 2.6

        If Altezza < HlMin Then txtAltezza.SettaDeroga(String.Format("Per impianti con portata {0} kW l'altezza deve essere superiore a {1} m", Portata, HlMin))
        ' A height equal to HlMin passes, so 2.3 m with capacity 400 clears the message.
        If Altezza >= HlMin Then txtAltezza.SettaDeroga(String.Empty)
    End Sub

    Private Sub txtAltezza_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltezza.Deroga
        ' This only ever makes the panel visible; nothing in this class hides it again.
        derogaAltezza.Visible = True
    End Sub

End Class
