' A user control showing a title, subtitle, value and image, each set through its own setter onto
' designer-created controls, with one tooltip text shared by all four.
Namespace TERMOLOG.Solare
Public Class ctrValore
    ''' <summary>
    ''' Font that SetValore creates for lblValore, kept so the next call can dispose it.
    ''' </summary>
    Private fontValore As Font

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Public Sub SetTitolo(valore As String)
        lblTitolo.Text = valore
    End Sub

    Public Sub SetSottoTitolo(valore As String)
        lblSottoTitolo.Text = valore
    End Sub

    Public Sub SetValore(valore As String, Optional piccolo As Boolean = False)
        lblValore.Text = valore
        Dim precedente As Font = fontValore
        If piccolo Then
            fontValore = New Font("Segoe UI", 8, FontStyle.Bold)
        Else
            fontValore = New Font("Segoe UI", 14, FontStyle.Bold)
        End If
        lblValore.Font = fontValore
        ' The old font is disposed only after the label holds the new one; on the first call there
        ' is none.
        If precedente IsNot Nothing Then precedente.Dispose()
    End Sub

    Public Sub setImage(immagine As Image)
        panelImg.BackgroundImage = immagine
    End Sub

    Public Sub SetTooltip(testo As String)
        ToolTip1.SetToolTip(Me.lblSottoTitolo, testo)
        ToolTip1.SetToolTip(Me.lblValore, testo)
        ToolTip1.SetToolTip(Me.lblTitolo, testo)
        ToolTip1.SetToolTip(Me.panelImg, testo)
    End Sub

End Class
End Namespace
