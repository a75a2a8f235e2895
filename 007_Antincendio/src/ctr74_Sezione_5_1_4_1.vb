''' <summary>
''' Edits a CompilazioneSezione74_5_1_4_1 record about radiant tube modules. The tubes checkbox
''' gates the four other inputs, and the materials checkbox also gates the distance input.
''' Temperature and shielding together decide a derogation message on chkSchermature. SettaSezione
''' stores the record, ReLoad copies it into the controls and loads the two derogation panels, and
''' Controlla copies the controls back before the base Controlla runs.
''' </summary>
Public Class ctr74_Sezione_5_1_4_1
    Inherits ctrCompilazioneBase

#Region " Controlli "
    Private WithEvents chkTubiradianti As CompilaCheckBox
    Private WithEvents chkMateriali As CompilaCheckBox
    ''' <summary>
    ''' It is not declared WithEvents, so no handler here reacts to its value. The handlers only
    ''' manage whether it is enabled.
    ''' </summary>
    Private txtDistanza As CompilaNumero
    Private WithEvents txtTemperatura As CompilaNumero
    Private WithEvents chkSchermature As CompilaCheckBox
#End Region

#Region " Dichiarazioni "
    Private derogaDistanza As ctrDeroga
    Private derogaSchermature As ctrDeroga
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_4_1
#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.chkTubiradianti = New CompilaCheckBox
        Me.chkTubiradianti.Testo = "Presenza moduli a tubi radianti"
        Me.Aggiungi(chkTubiradianti)

        Me.chkMateriali = New CompilaCheckBox
        Me.chkMateriali.Testo = "Presenza di materiali combustibili in deposito"
        Me.Aggiungi(chkMateriali)

        ' It is built with CONDIZIONE_DEROGA.OnMinore and 4, unlike the other numeric input, which
        ' uses the parameterless constructor.
        Me.txtDistanza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4)
        Me.txtDistanza.Testo = "Distanza tra superficie esterna del modulo e piano calpestabile"
        Me.txtDistanza.UnitàDiMisura = "m"
        Me.derogaDistanza = New ctrDeroga
        Me.Aggiungi(Me.txtDistanza, derogaDistanza)

        Me.txtTemperatura = New CompilaNumero
        Me.txtTemperatura.Testo = "Temperatura delle strutture verticali e orizzontali alle quali è addossato il circuito"
        Me.txtTemperatura.UnitàDiMisura = "°C"
        Me.Aggiungi(txtTemperatura)

        Me.chkSchermature = New CompilaCheckBox
        Me.chkSchermature.Testo = "Presenza di schermature di protezione"
        Me.derogaSchermature = New ctrDeroga
        Me.Aggiungi(Me.chkSchermature, derogaSchermature)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The base-typed argument is narrowed implicitly, so a section of another type throws
        ' InvalidCastException.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        Me.derogaDistanza.New_Load("5.1.4.1", "1.c")
        Me.derogaSchermature.New_Load("5.1.4.1", "1.e")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region " Funzioni e subroutine di uso generale "
    Private Sub ScriviCampiNelControllo()
        ' Failing assignments are skipped, and the remaining fields still load.
        On Error Resume Next
        With Me.Sezione
            chkTubiradianti.Checked = .Tubiradianti
            chkMateriali.Checked = .Materiali
            txtDistanza.Value = .Distanza
            txtTemperatura.Value = .Temperatura
            chkSchermature.Checked = .Schermature
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .Tubiradianti = chkTubiradianti.Checked
            .Materiali = chkMateriali.Checked
            .Distanza = txtDistanza.Value
            .Temperatura = txtTemperatura.Value
            .Schermature = chkSchermature.Checked
        End With
    End Sub

#End Region

#Region " Gestori degli eventi dei Controlli "
    Private Sub chkTubiradianti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTubiradianti.CheckedChanged
        ' When tubes is unanswered, all four inputs are disabled. Otherwise each one follows the
        ' answer, so False disables them too.
        If chkTubiradianti.Checked Is Nothing Then
            Me.chkMateriali.Enabled = False
            Me.txtDistanza.Enabled = False
            Me.txtTemperatura.Enabled = False
            Me.chkSchermature.Enabled = False
            Exit Sub
        End If
        ' txtDistanza also depends on the materials box.
        Me.txtDistanza.Enabled = (chkTubiradianti.Checked = True AndAlso chkMateriali.Checked IsNot Nothing AndAlso chkMateriali.Checked = True)
        Me.chkMateriali.Enabled = chkTubiradianti.Checked
        Me.txtTemperatura.Enabled = chkTubiradianti.Checked
        Me.chkSchermature.Enabled = chkTubiradianti.Checked
    End Sub

    Private Sub chkMateriali_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMateriali.CheckedChanged
        ' Distance is editable only when tubes and materials are both explicitly True, the same
        ' rule the tubes handler applies.
        Me.txtDistanza.Enabled = (chkTubiradianti.Checked IsNot Nothing AndAlso chkTubiradianti.Checked = True AndAlso chkMateriali.Checked IsNot Nothing AndAlso chkMateriali.Checked = True)
    End Sub

    Private Sub txtTemperatura_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemperatura.ValueChanged
        ' Temperature changes reuse the shielding handler, because the check needs both values.
        chkSchermature_CheckedChanged(chkSchermature, EventArgs.Empty)
    End Sub

    Private Sub chkSchermature_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSchermature.CheckedChanged
        ' The message is set only when the temperature is known and shielding is explicitly False.
        ' For example, 60 °C sets it and 50 °C does not, because it is not above 50. Ticked or
        ' unanswered shielding clears it.
        If txtTemperatura.Value IsNot Nothing AndAlso chkSchermature.Checked IsNot Nothing AndAlso chkSchermature.Checked = False Then
            If txtTemperatura.Value > 50 Then
                chkSchermature.SettaDeroga("La temperatura non deve superare i 50 °C")
                Me.derogaSchermature.Visible = True
            Else
                chkSchermature.SettaDeroga(String.Empty)
            End If
        Else
            chkSchermature.SettaDeroga(String.Empty)
        End If
    End Sub

#End Region
End Class
