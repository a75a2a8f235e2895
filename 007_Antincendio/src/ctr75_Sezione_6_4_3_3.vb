''' <summary>
''' Edits one CompilazioneSezione75_6_4_3_3 record through two checkboxes and an Rbeni combo filled
''' from TIPO_RBENI. SettaSezione stores the record. ReLoad copies its fields into the controls.
''' Controlla copies the controls back into the record before the base check runs. Changing either
''' checkbox recomputes the combo from the two boxes, so the Rbeni value follows the boxes unless
''' the user picks another one afterwards.
''' </summary>
Public Class ctr75_Sezione_6_4_3_3
    Inherits ctrCompilazioneBase

#Region " -- PROPRIETA'  -- "

    Dim WithEvents chkStrategico As CompilaCheckBox
    Dim WithEvents chkVincolato As CompilaCheckBox
    Dim cmbRbeni As CompilaCombo

    '********** PROPRIETA'
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3

#End Region

#Region " -- EVENTI -- "
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'Check
        Me.chkStrategico = New CompilaCheckBox
        Me.chkStrategico.Testo = "Attività o ambito strategico"
        Me.Aggiungi(Me.chkStrategico)
        Me.chkVincolato = New CompilaCheckBox
        Me.chkVincolato.Testo = "Attività o ambito vincolato"
        Me.Aggiungi(Me.chkVincolato)

        'Rbeni
        cmbRbeni = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3.TIPO_RBENI))
        cmbRbeni.Testo = "Rbeni"
        cmbRbeni.Precompilato = True
        Me.Aggiungi(cmbRbeni)
    End Sub
    ''' <summary>
    ''' The base-typed argument is assigned to the specific field without a cast, so it must really
    ''' be a CompilazioneSezione75_6_4_3_3, or the assignment throws at runtime.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        'Imposta il contenuto dei controlli
        Me.ScriviCampiNelControllo()
    End Sub
    Public Overrides Function Controlla() As Boolean
        ' The control values are read into the record first, so the base validation sees what is
        ' on screen rather than the last loaded values.
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

#Region " -- METODI -- "
    Private Sub ScriviCampiNelControllo()
        ' If one assignment throws, the remaining ones are still attempted, so a bad Rbeni value
        ' does not stop the checkboxes from loading.
        On Error Resume Next
        With Me.sezione
            Me.chkStrategico.Checked = .Strategico
            Me.chkVincolato.Checked = .Vincolato
            ' Rbeni is written after both boxes. If setting the boxes raises CheckedChanged and
            ' recomputes the combo, the stored value still ends up shown.
            Me.cmbRbeni.SelectedValue = .Rbeni
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        'è gestito sugli errori
        On Error Resume Next

        With Me.sezione
            .Strategico = Me.chkStrategico.Checked
            .Vincolato = Me.chkVincolato.Checked
            .Rbeni = Me.cmbRbeni.SelectedValue
        End With
    End Sub

    'Calcola le proprietà 
    Private Sub CalcolaRbeni()
        'è gestito sugli errori
        On Error Resume Next

        ' Checked is nullable here. An undetermined box clears the combo instead of guessing a
        ' class.
        If Me.chkStrategico.Checked Is Nothing OrElse Me.chkVincolato.Checked Is Nothing Then
            Me.cmbRbeni.SelectedValue = Nothing
        Else
            ' Select Case True runs the first case whose condition is True. The four cases cover
            ' every combination of the two booleans, so exactly one applies. For example,
            ' Strategico checked and Vincolato unchecked fails the first case, matches the second,
            ' and selects B3.
            Select Case True
                Case Me.chkStrategico.Checked.Value AndAlso Me.chkVincolato.Checked.Value : Me.cmbRbeni.SelectedValue = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3.TIPO_RBENI.B4 'Ri3
                Case Me.chkStrategico.Checked.Value AndAlso Not Me.chkVincolato.Checked.Value : Me.cmbRbeni.SelectedValue = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3.TIPO_RBENI.B3 'Ri2
                Case Not Me.chkStrategico.Checked.Value AndAlso Me.chkVincolato.Checked.Value : Me.cmbRbeni.SelectedValue = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3.TIPO_RBENI.B2 'Ri1
                Case Not Me.chkStrategico.Checked.Value AndAlso Not Me.chkVincolato.Checked.Value : Me.cmbRbeni.SelectedValue = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_3.TIPO_RBENI.B1 'Ri0 
            End Select
        End If

    End Sub
#End Region

    ''' <summary>
    ''' One handler serves both boxes, so a change to either one overwrites any value picked
    ''' manually in the combo.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStrategico.CheckedChanged, chkVincolato.CheckedChanged
        Me.CalcolaRbeni()
    End Sub
End Class
