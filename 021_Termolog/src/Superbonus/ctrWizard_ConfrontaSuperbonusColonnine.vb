' Provides the New_Load, Controlla and Registra calls used by the other Superbonus wizard pages,
' but sets up, loads and stores nothing, and Controlla always returns True.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Immagini
Imports TERMOLOG.Archivi.BACS

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusColonnine
  Public Sub New()
    ' REQUIRED BY THE WINDOWS FORM DESIGNER
    InitializeComponent()

    'CUSTOM FUNC INIT()
    Init()
  End Sub

#Region "INIT"

  Private Sub Init()
    On Error Resume Next

  End Sub

#End Region

#Region " Public "

  Public Sub New_Load()
    On Error Resume Next

  End Sub

  Public Function Controlla() As Boolean
    On Error Resume Next
    Return True
  End Function
  Public Sub Registra()
    On Error Resume Next
  End Sub

#End Region

End Class
End Namespace
