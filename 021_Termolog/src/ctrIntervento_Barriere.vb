' Holds a Sostituzione and a Modificato flag and offers the same New_Load, Registra and Controlla
' calls as ctrIntervento_Colonnine; Controlla always returns True.
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_Barriere

    Public Property Modificato As Boolean
    Public Property Sostituzione As Sostituzione

    Sub New()
        InitializeComponent()
        InitForm()
    End Sub
    Private Sub InitForm()

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Public Sub Registra()
    End Sub

    Public Function Controlla() As Boolean
        Return True
    End Function


End Class
