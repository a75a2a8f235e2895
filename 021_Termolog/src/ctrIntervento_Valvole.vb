' Edits two regulation-valve settings, the regulation type and its characteristics, kept in the
' file named by Sostituzione.fileValvoleRegolazione. The constructor fills both combo lists,
' New_Load copies the stored values into the selections, and Registra writes them back, so
' Sostituzione must be set before either call. Controlla always accepts.
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_Valvole
    Public Property Modificato As Boolean
    Public Property Sostituzione As Sostituzione

#Region " Mie Funzioni "
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

        Call InitForm()

    End Sub
    Private Sub InitForm()
        On Error Resume Next
        With cmbTipoRegolazione
            .BeginUpdate()
            .Items.Clear()
            .Items.Add("Solo di zona")
            .Items.Add("solo per singolo ambiente")
            .EndUpdate()
        End With
        With cmbCaratteristicheRegolazione
            .BeginUpdate()
            .Items.Clear()
            .Items.Add("On off")
            .Items.Add("PI o PID")
            .Items.Add("P banda prop. 0,5 °C")
            .Items.Add("P banda prop. 1 °C")
            .Items.Add("P banda prop. 2 °C")
            .EndUpdate()
        End With
    End Sub
    Public Sub New_Load()
        On Error Resume Next

        Dim obj As New clValvoleRegolazione
        obj.Carica(Sostituzione.fileValvoleRegolazione)
        With obj
            ' The stored type is one-based and the list is zero-based, so a stored 1 selects "Solo
            ' di zona"; Registra adds the 1 back.
            cmbTipoRegolazione.SelectedIndex = .cmbTipoRegolazione - 1
            ' The characteristics value is stored zero-based, so it is used as the index with no
            ' offset.
            cmbCaratteristicheRegolazione.SelectedIndex = .cmbCaratteristicheRegolazione
        End With
        obj = Nothing

    End Sub
    Private Sub Mostra()

    End Sub
    Public Function Controlla() As Boolean

        Controlla = True

    End Function
    Public Sub Registra()
        On Error Resume Next

        Dim obj As New clValvoleRegolazione
        With obj
            .cmbTipoRegolazione = cmbTipoRegolazione.SelectedIndex + 1
            .cmbCaratteristicheRegolazione = cmbCaratteristicheRegolazione.SelectedIndex
        End With
        ' Clears any error left from the lines above, so the message reports only a failure of
        ' Salva.
        Err.Clear()
        obj.Salva(Sostituzione.fileValvoleRegolazione)
        If Err.Number <> 0 Then
            MsgBox("Impossibile salvare le impostazioni delle valvole di regolazione: " & Err.Description, MsgBoxStyle.Exclamation)
        End If
        obj = Nothing

    End Sub
#End Region


End Class
