' Hosts the comparison wizard control in a form and, when a non-empty guid is passed, preselects
' that item. prog.Limiti is saved at construction and put back on every close, whether by create,
' cancel or otherwise. Crea calls Registra before closing.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Public Class frmWizard_Confronta
    Dim Limiti As String
    Public Sub New(Optional ByVal guidSelezionata As String = "")
        ' La chiamata è richiesta dalla finestra di progettazione.
        MyBase.New()
        InitializeComponent()
        Limiti = prog.Limiti
        If Not String.IsNullOrEmpty(guidSelezionata) Then
            CtrConfronta_Wizard1.SelezionaUI(guidSelezionata)
        End If
    End Sub

    Private Sub frmWizard_Confronta_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Restores the value saved in the constructor, discarding any change made while the wizard
        ' was open.
        prog.Limiti = Limiti
    End Sub

    Private Sub CtrConfronta_Wizard1_Annulla() Handles CtrConfronta_Wizard1.Annulla
        Me.Close()
    End Sub

    Private Sub CtrConfronta_Wizard1_Crea() Handles CtrConfronta_Wizard1.Crea
        CtrConfronta_Wizard1.Registra()
        Me.Close()
    End Sub

    Private Sub CtrConfronta_Wizard1_Load(sender As Object, e As System.EventArgs) Handles CtrConfronta_Wizard1.Load

    End Sub
End Class
