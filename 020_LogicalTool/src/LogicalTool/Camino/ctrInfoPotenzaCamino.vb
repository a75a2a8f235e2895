Namespace LogicalTool.Camino
Public Class ctrInfoPotenzaCamino
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Init()

    End Sub

    Private Sub Init()

    End Sub

    Public Sub New_Load()
        ' Loads from the current chimney; Registra writes edits back.
        With clCamino.InfoAggiuntiveStampa

            txtDescrizione.Text = .Descrizione


        End With

    End Sub

    ''' <summary>
    ''' Always True: any text, empty included, is accepted.
    ''' </summary>
    Public Function Controlla() As Boolean

        Return True
    End Function

    Public Sub Registra()

        With clCamino.InfoAggiuntiveStampa
            .Descrizione = txtDescrizione.Text
        End With

    End Sub

End Class
End Namespace
