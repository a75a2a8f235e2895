' Edits door requirements for the room: opening direction, minimum height and width of outward
' doors, fire resistance, and a non-combustible material flag, each with a derogation control.
' Besides its own section, it looks up the section stored under code 4.3.5 to read the access
' type, which decides in ReLoad whether fire resistance or the material flag is enabled. Changing
' the opening direction re-enables or disables the four dependent fields. ReLoad fills the
' controls and binds the derogations; Controlla copies the controls back first.
Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_3_5_1
    '##### SEZIONE 4.3.5.1


#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################

    Private WithEvents cmbSenso As CompilaCombo
    Private txtAltezza As CompilaNumero
    Private txtLarghezza As CompilaNumero
    Private cmbEI As CompilaCombo
    Private chkClasse As CompilaCheckBox
    Private derogaSenso As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaLarghezza As ctrDeroga
    Private derogaEI As ctrDeroga
    Private derogaClasse As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbSenso = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74.TIPO_SENSO_APERTURA), {1})
        Me.cmbSenso.Testo = "Senso di apertura delle porte"

        Me.derogaSenso = New ctrDeroga
        Me.Aggiungi(Me.cmbSenso, Me.derogaSenso)

        Me.txtAltezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, {2})
        Me.txtAltezza.Testo = "Altezza minima delle porte apribili verso esterno"
        Me.txtAltezza.UnitàDiMisura = "m"
        ' Height, width, resistance and material all start disabled. They become usable through
        ' the direction handler or, for the last two, through the access type in ReLoad.
        Me.txtAltezza.Enabled = False

        Me.derogaAltezza = New ctrDeroga
        Me.Aggiungi(Me.txtAltezza, Me.derogaAltezza)

        Me.txtLarghezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 0.6)
        Me.txtLarghezza.Testo = "Larghezza minima delle porte apribili verso esterno"
        Me.txtLarghezza.UnitàDiMisura = "m"
        Me.txtLarghezza.Enabled = False

        Me.derogaLarghezza = New ctrDeroga
        Me.Aggiungi(Me.txtLarghezza, Me.derogaLarghezza)

        Me.cmbEI = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74.TIPO_EI), {0})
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
#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_5_1
    Private Sezione435 As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_5
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
        ' Looked up by code in the practice archive each time the section is set, so the access
        ' type chosen in 4.3.5 is seen here. ReLoad tests the result for Nothing before using it.
        Me.Sezione435 = clPratica.Archivio.Sezioni.Find_Codice("4.3.5").CompilazioneSezione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        If Me.Sezione435 IsNot Nothing AndAlso Me.Sezione435.Accesso.HasValue Then
            ' Fire resistance is offered only when Accesso is not 0, 1 or 4, and the material flag
            ' takes the opposite state. For example, Accesso = 2 enables cmbEI and disables
            ' chkClasse, while Accesso = 1 does the reverse. With no 4.3.5 section or no Accesso
            ' value, the states left by Init_Controllo or an earlier load stay as they are.
            Me.cmbEI.Enabled = (Not Me.Sezione435.Accesso = 4) AndAlso (Me.Sezione435.Accesso <> 0) AndAlso (Not Me.Sezione435.Accesso = 1)

            Me.chkClasse.Enabled = Not Me.cmbEI.Enabled
        End If

        ' If writing Senso raises SelectedIndexChanged, the handler below sets all four dependent
        ' fields from the direction, replacing the access-based states chosen just above.
        Me.ScriviCampiNelControllo()

        ' Items run from 1.a to 1.e. The material flag takes 1.d and fire resistance 1.e, the
        ' reverse of the order in which Init_Controllo adds them.
        Me.derogaSenso.New_Load("4.3.5.1", "1.a")
        Me.derogaAltezza.New_Load("4.3.5.1", "1.b")
        Me.derogaLarghezza.New_Load("4.3.5.1", "1.c")
        Me.derogaClasse.New_Load("4.3.5.1", "1.d")
        Me.derogaEI.New_Load("4.3.5.1", "1.e")

    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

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

        '############# SEZIONE
        With Me.Sezione
            ' All five fields are copied even when their controls are disabled, so the section
            ' keeps whatever those controls hold when the direction is not outward.
            .Senso = Me.cmbSenso.SelectedValue
            .Altezza = Me.txtAltezza.Value
            .Larghezza = Me.txtLarghezza.Value
            .Classe = Me.chkClasse.Checked
            .EI = Me.cmbEI.SelectedValue

        End With
    End Sub

#End Region

    ''' <summary>
    ''' Enables height, width, resistance and material together only when the selected direction
    ''' equals Esterno; a null selection or any other direction disables all four. Unlike ReLoad, it
    ''' enables cmbEI and chkClasse at the same time.
    ''' </summary>
    Private Sub cmb1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSenso.SelectedIndexChanged
        Dim boh As Boolean
        boh = (Me.cmbSenso.SelectedValue IsNot Nothing AndAlso Me.cmbSenso.SelectedValue = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_SENSO_APERTURA.Esterno)

        If boh Then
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
