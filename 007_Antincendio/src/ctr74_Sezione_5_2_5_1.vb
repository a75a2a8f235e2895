Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_5_2_5_1 : Inherits ctrCompilazioneBase

    Private WithEvents chkTubiradianti As CompilaCheckBox
    Private WithEvents chkMateriali As CompilaCheckBox
    Private txtDistanza As CompilaNumero
    Private WithEvents txtTemperatura As CompilaNumero
    Private WithEvents chkSchermature As CompilaCheckBox

    Private derogaDistanza As ctrDeroga
    Private derogaSchermature As ctrDeroga

    ''' <summary>
    ''' This record is of type CompilazioneSezione74_5_1_4_1. SettaSezione assigns it, and the two
    ''' copy routines read or write it.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_5_1_4_1

#Region "New e Init"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkTubiradianti = New CompilaCheckBox
        chkTubiradianti.Testo = "Presenza moduli a tubi radianti"
        Aggiungi(chkTubiradianti)

        chkMateriali = New CompilaCheckBox
        chkMateriali.Testo = "Presenza di materiali combustibili in deposito"
        Aggiungi(chkMateriali)

        txtDistanza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4)
        txtDistanza.Testo = "Distanza tra superficie esterna del modulo e piano calpestabile"
        txtDistanza.UnitàDiMisura = "m"
        derogaDistanza = New ctrDeroga
        ' Distance and shields are the only fields paired with derogation panels. Temperature has
        ' none, so its limit is reported on the shields box.
        Aggiungi(txtDistanza, derogaDistanza)

        txtTemperatura = New CompilaNumero
        txtTemperatura.Testo = "Temperatura delle strutture verticali e orizzontali alle quali è addossato il circuito"
        txtTemperatura.UnitàDiMisura = "°C"
        Aggiungi(txtTemperatura)

        chkSchermature = New CompilaCheckBox
        chkSchermature.Testo = "Presenza di schermature di protezione"
        derogaSchermature = New ctrDeroga
        Aggiungi(chkSchermature, derogaSchermature)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The value is converted to CompilazioneSezione74_5_1_4_1 on assignment, so another
        ' section type fails the conversion.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaDistanza.New_Load("5.2.5.1", "1.c")
        derogaSchermature.New_Load("5.2.5.1", "1.e")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The record must hold the user's values before the base check runs.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region "Scrivi Campi sul Controllo"

    Private Sub ScriviCampiNelControllo()
        ' Each failing assignment is skipped, and the remaining ones still run.
        On Error Resume Next

        With Sezione
            chkTubiradianti.Checked = .Tubiradianti
            chkMateriali.Checked = .Materiali
            txtDistanza.Value = .Distanza
            txtTemperatura.Value = .Temperatura
            chkSchermature.Checked = .Schermature
        End With

    End Sub

#End Region

#Region "Lettura campi dal controllo"

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Tubiradianti = chkTubiradianti.Checked
            .Materiali = chkMateriali.Checked
            .Distanza = txtDistanza.Value
            .Temperatura = txtTemperatura.Value
            .Schermature = chkSchermature.Checked
        End With

    End Sub

#End Region

    ''' <summary>
    ''' An unset tube box disables every dependent field. Otherwise materials, temperature and
    ''' shields follow the box, and distance is enabled only when materials is also ticked.
    ''' </summary>
    Private Sub chkTubiradianti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTubiradianti.CheckedChanged
        If Not chkTubiradianti.Checked.HasValue Then
            chkMateriali.Enabled = False
            txtDistanza.Enabled = False
            txtTemperatura.Enabled = False
            chkSchermature.Enabled = False
        Else
            chkMateriali.Enabled = chkTubiradianti.Checked.Value
            ' This reads the materials box as it currently stands, so the order in which the two
            ' boxes are ticked does not matter. chkMateriali_CheckedChanged applies the same rule.
            txtDistanza.Enabled = chkTubiradianti.Checked.Value AndAlso (chkMateriali.Checked.HasValue AndAlso chkMateriali.Checked.Value)
            txtTemperatura.Enabled = chkTubiradianti.Checked.Value
            chkSchermature.Enabled = chkTubiradianti.Checked.Value
        End If
    End Sub

    Private Sub chkMateriali_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMateriali.CheckedChanged
        ' Distance is enabled only when tubes and materials are both ticked; an unset box counts as
        ' unticked.
        txtDistanza.Enabled = (chkTubiradianti.Checked.HasValue AndAlso chkTubiradianti.Checked.Value AndAlso chkMateriali.Checked.HasValue AndAlso chkMateriali.Checked.Value)
    End Sub

    Private Sub txtTemperatura_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperatura.ValueChanged
        ' Temperature changes reuse the shields rule, so the check runs whichever of the two
        ' inputs changes last.
        chkSchermature_CheckedChanged(chkSchermature, System.EventArgs.Empty)
    End Sub

    Private Sub chkSchermature_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSchermature.CheckedChanged
        ' Only a known temperature with the shields box explicitly unticked can raise the
        ' derogation. A ticked or unset shields box clears the message.
        If txtTemperatura.Value.HasValue AndAlso chkSchermature.Checked.HasValue AndAlso Not chkSchermature.Checked.Value Then
            ' At 50 °C the check passes and the message is cleared. At 60 °C with shields
            ' unticked, the message is set and derogaSchermature is shown.
            If txtTemperatura.Value.Value > 50 Then
                chkSchermature.SettaDeroga("La temperatura non deve superare i 50 °C")
                derogaSchermature.Visible = True
            Else
                chkSchermature.SettaDeroga(String.Empty)
            End If
        Else
            chkSchermature.SettaDeroga(String.Empty)
        End If
    End Sub

End Class
