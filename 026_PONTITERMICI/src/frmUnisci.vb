' Lets the user pick one polygon from PoligoniSelezionati, which the caller must assign before the
' form loads because Load fills the combo from it. OK stores the chosen combo position in
' idPoligono and closes with DialogResult.OK, while Cancel closes with Cancel.
Imports TERMOLOG

Public Class frmUnisci

    Public Property PoligoniSelezionati As List(Of TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono)
    Public Property idPoligono As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione
        InitializeComponent()

    End Sub

    Private Sub frmUnisci_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        initForm()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Items are added in list order, so this index is also the position in
        ' PoligoniSelezionati.
        idPoligono = cmbStrato.SelectedIndex

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub initForm()
        On Error Resume Next
        cmbStrato.BeginUpdate()
        cmbStrato.Items.Clear()
        For i As Integer = 0 To PoligoniSelezionati.Count - 1
            cmbStrato.Items.Add(String.Format("{0} ({1} - {2})", PoligoniSelezionati.Item(i).Materiale.Nome, PoligoniSelezionati.Item(i).Nome, PoligoniSelezionati.Item(i).Codice))
        Next
        ' With an empty list this assignment fails, and On Error Resume Next moves on so EndUpdate
        ' still runs.
        cmbStrato.SelectedIndex = 0
        cmbStrato.EndUpdate()
    End Sub

End Class
