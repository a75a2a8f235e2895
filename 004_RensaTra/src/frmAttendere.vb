''' <summary>
''' Wait form whose label shows either a fixed connection or synchronisation message, or a custom
''' text.
''' </summary>
Public Class frmAttendere
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' When fase is true, the connection message is shown and isCPM picks the target; otherwise the
    ''' synchronisation message is shown.
    ''' </summary>
    Public Sub setMessaggio(ByVal fase As Boolean, ByVal isCPM As Boolean)
        If fase Then
            If isCPM Then
                LabelX1.Text = "Collegamento a CPM Cloud in corso..."
            Else
                LabelX1.Text = "Collegamento a Computi in Cloud in corso..."

            End If
        Else
            LabelX1.Text = "Sincronizzazione del computo in corso..."
        End If
    End Sub
    Public Sub setMessaggioCustom(ByVal messaggio As String)
        LabelX1.Text = messaggio
    End Sub
End Class
