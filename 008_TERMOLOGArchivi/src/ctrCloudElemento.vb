''' <summary>
''' Exposes a settable Modificato flag and builds itself by calling InitializeComponent, then
''' InitForm.
''' </summary>
Public Class ctrCloudElemento

    Public Property Modificato As Boolean

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub InitForm()

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

End Class
