Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_5_1
    Inherits ctrCompilazioneBase

    Private Sezione As CompilazioneSezione74_3_3_5_1
    ''' <summary>
    ''' Found by code 3.3.5 in the archive during SettaSezione; ReLoad tolerates it being Nothing.
    ''' </summary>
    Private Sezione335 As CompilazioneSezione74_3_3_5

#Region " Campi controllo "

    ''' <summary>
    ''' Declared WithEvents so cmb1_SelectedIndexChanged can react to changes of opening direction.
    ''' </summary>
    Private WithEvents cmbSenso As CompilaCombo
    Private txtAltezza As CompilaNumero
    Private txtLarghezza As CompilaNumero
    Private cmbEI As CompilaCombo
    Private chkClasse As CompilaCheckBox

#End Region

#Region " Deroghe "

    Private derogaSenso As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaLarghezza As ctrDeroga
    Private derogaEI As ctrDeroga
    Private derogaClasse As ctrDeroga

#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbSenso = New CompilaCombo(GetType(CompilazioneSezione.TIPO_SENSO_APERTURA), New UInteger() {1})
        Me.cmbSenso.Testo = "Senso di apertura delle porte"
        Me.derogaSenso = New ctrDeroga
        Me.Aggiungi(Me.cmbSenso, Me.derogaSenso)

        Me.txtAltezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, {2})
        Me.txtAltezza.Testo = "Altezza minima delle porte apribili verso esterno"
        Me.txtAltezza.UnitàDiMisura = "m"
        ' Height, width, fire resistance and class all start disabled; they become usable only
        ' through ReLoad or the direction handler.
        Me.txtAltezza.Enabled = False
        Me.derogaAltezza = New ctrDeroga
        Me.Aggiungi(Me.txtAltezza, Me.derogaAltezza)

        Me.txtLarghezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 0.6)
        Me.txtLarghezza.Testo = "Larghezza minima delle porte apribili verso esterno"
        Me.txtLarghezza.UnitàDiMisura = "m"
        Me.txtLarghezza.Enabled = False
        Me.derogaLarghezza = New ctrDeroga
        Me.Aggiungi(Me.txtLarghezza, Me.derogaLarghezza)

        Me.cmbEI = New CompilaCombo(GetType(CompilazioneSezione.TIPO_EI), New UInteger(0) {})
        Me.cmbEI.Testo = "Resistenza al fuoco"
        Me.cmbEI.Enabled = False
        Me.derogaEI = New ctrDeroga
        Me.Aggiungi(Me.cmbEI, Me.derogaEI)

        Me.chkClasse = New CompilaCheckBox(False)
        Me.chkClasse.Testo = "Materiale di classe 0 di reazione al fuoco italiana o euroclasse A1"
        Me.chkClasse.Enabled = False
        Me.derogaClasse = New ctrDeroga
        Me.Aggiungi(Me.chkClasse, Me.derogaClasse)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_3_5_1)
        Me.Sezione335 = DirectCast(clPratica.Archivio.Sezioni.Find_Codice("3.3.5").CompilazioneSezione, CompilazioneSezione74_3_3_5)
    End Sub

#End Region

#Region " Load "

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' With no 3.3.5 record or no Accesso chosen, both fields keep their current enabled state.
        ' Otherwise fire resistance and class are mutually exclusive: Accesso 2 enables cmbEI and
        ' disables chkClasse, while 0, 1 or 4 does the reverse.
        If Not Me.Sezione335 Is Nothing AndAlso Me.Sezione335.Accesso.HasValue Then
            Me.cmbEI.Enabled = Me.Sezione335.Accesso <> 4 AndAlso Me.Sezione335.Accesso <> 0 AndAlso Me.Sezione335.Accesso <> 1
            Me.chkClasse.Enabled = Not Me.cmbEI.Enabled
        End If

        Me.ScriviCampiNelControllo()

        ' Deroga items run from 1.a to 1.e; class is 1.d and fire resistance 1.e, the reverse of
        ' the order in which the controls were added.
        Me.derogaSenso.New_Load("3.3.5.1", "1.a")
        Me.derogaAltezza.New_Load("3.3.5.1", "1.b")
        Me.derogaLarghezza.New_Load("3.3.5.1", "1.c")
        Me.derogaClasse.New_Load("3.3.5.1", "1.d")
        Me.derogaEI.New_Load("3.3.5.1", "1.e")
    End Sub

#End Region

#Region " Controlla "

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla And True
    End Function

#End Region

#Region " Registra "

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

#End Region

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.Sezione
            Me.cmbSenso.SelectedValue = .Senso
            Me.txtAltezza.Value = .Altezza
            Me.txtLarghezza.Value = .Larghezza
            Me.chkClasse.Checked = .Classe
            Me.cmbEI.SelectedValue = .EI
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            .Senso = Me.cmbSenso.SelectedValue
            .Altezza = Me.txtAltezza.Value
            .Larghezza = Me.txtLarghezza.Value
            .Classe = Me.chkClasse.Checked
            .EI = Me.cmbEI.SelectedValue
        End With
    End Sub

    Private Sub cmb1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSenso.SelectedIndexChanged
        ' Value 0 enables all four dependent fields, both cmbEI and chkClasse included, which
        ' overrides the exclusive choice made from Accesso in ReLoad; any other value disables all
        ' four.
        If Me.cmbSenso.SelectedValue = 0 Then
            Me.txtAltezza.Enabled = True
            Me.txtLarghezza.Enabled = True
            Me.cmbEI.Enabled = True
            Me.chkClasse.Enabled = True
        Else
            Me.txtAltezza.Enabled = False
            Me.txtLarghezza.Enabled = False
            Me.cmbEI.Enabled = False
            Me.chkClasse.Enabled = False
        End If
    End Sub

End Class
