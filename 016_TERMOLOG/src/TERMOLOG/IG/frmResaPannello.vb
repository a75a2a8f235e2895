Imports RensaTra

Namespace TERMOLOG.IG
Public Class frmResaPannello
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Indica che l'oggetto e' stato modificato</summary>
    ''' <returns>Read/Write Boolean</returns>
    Public Property Modificato As Boolean
    Public Property Pannello As TERMOLOG.Archivi.clPannello
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmResaPannello_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Done in Shown rather than in the constructor, so a Pannello assigned after New and
        ' before showing reaches the control before it loads.
        Me.CtrResaPannello1.Pannello = Me.Pannello
        Me.CtrResaPannello1.New_Load()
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
End Namespace
