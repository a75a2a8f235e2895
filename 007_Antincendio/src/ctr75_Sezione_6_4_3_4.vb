''' <summary>
''' Edits the single Rambiente value of a CompilazioneSezione75_6_4_3_4 record through one combo
''' filled from TIPO_RAMBIENTE. SettaSezione stores the record, ReLoad writes its value into the
''' combo, and Controlla reads it back before the base validation. Registra only defers to the base
''' class.
''' </summary>
Public Class ctr75_Sezione_6_4_3_4
    Inherits ctrCompilazioneBase

#Region " -- PROPRIETA'  -- "

    Dim cmbRambiente As CompilaCombo

    '********** PROPRIETA'
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_4

#End Region

#Region " -- EVENTI -- "
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'Aggiungi tutti i controlli su CmCompilazione

        'Rambiente
        cmbRambiente = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_3_4.TIPO_RAMBIENTE))
        cmbRambiente.Testo = "Rambiente"
        Me.Aggiungi(cmbRambiente)

    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        'Imposta il contenuto dei controlli
        Me.ScriviCampiNelControllo()
    End Sub
    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

#Region " -- METODI -- "
    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.sezione
            Me.cmbRambiente.SelectedValue = .Rambiente
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        'è gestito sugli errori
        On Error Resume Next

        With Me.sezione
            ' The selected value is assigned as it is. If the conversion throws, On Error Resume
            ' Next leaves Rambiente unchanged and Controlla still continues.
            .Rambiente = Me.cmbRambiente.SelectedValue
        End With
    End Sub
#End Region


End Class
