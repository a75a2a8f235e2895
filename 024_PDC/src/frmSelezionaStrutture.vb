''' <summary>
''' Shows a structure selector control as a dialog and exposes its choice in selezione, whose tuples
''' hold three strings and four doubles. A choice arrives when the control raises Selezionato, or
''' after Button1 calls ConcludiSelezione. Both paths copy the control's list, set OK and hide
''' rather than close, so the caller can still read selezione. Button2 only sets Cancel.
''' </summary>
Public Class frmSelezionaStrutture
    Public selezione As New List(Of Tuple(Of String, String, String, Double, Double, Double, Double))

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub CtrSelettoreStruttureSemplici1_Selezionato(sender As Object, e As EventArgs) Handles CtrSelettoreStruttureSemplici1.Selezionato
        selezione = CtrSelettoreStruttureSemplici1.selezione
        DialogResult = DialogResult.OK
        Hide()
    End Sub

    Private Sub frmSelezionaStrutture_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CtrSelettoreStruttureSemplici1.New_Load()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CtrSelettoreStruttureSemplici1.ConcludiSelezione()
        selezione = CtrSelettoreStruttureSemplici1.selezione
        DialogResult = DialogResult.OK
        Hide()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
        Hide()
    End Sub

End Class
