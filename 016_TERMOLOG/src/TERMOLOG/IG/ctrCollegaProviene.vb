' A user control that shows a clCollega object's code, description and source ID in text boxes and
' writes edits back into it. It also hosts a ctrGraficaImpianti panel bound to the same object.
' New_Load should run after Oggetto is set: it fills the boxes, creates the panel once and reloads
' it. The link raises Visualizza with the object as sender, and the panel's Aggiorna is re-raised
' with this control as sender.
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Namespace TERMOLOG.IG
Public Class ctrCollegaProviene
    ''' <summary>
    ''' Starts True so text changes fired before the first load don't write into a not-yet-set
    ''' Oggetto.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Event Visualizza(ByVal sender As Object, ByVal e As EventArgs)
    Public Property Oggetto As clCollega
    Public Property Modificato As Boolean
    Public Sub New()

        InitializeComponent()

        InitForm()

    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RaiseEvent Visualizza(Me.Oggetto, New EventArgs)
    End Sub
    Private Sub txtCodice_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged, txtId.TextChanged
        ' Suppresses write-back while Mostra fills the boxes, so one box's change doesn't copy
        ' stale values from the others.
        If pEsci Then Exit Sub
        Me.Oggetto.codice = Me.txtCodice.Text
        Me.Oggetto.Descrizione = Me.txtDescrizione.Text
        Me.Oggetto.IDCollega_Proviene = Me.txtId.Text
    End Sub
    Private Sub InitForm()

    End Sub
    Public Sub New_Load()
        Mostra()
        ' The panel is built only on the first call; later calls just rebind and reload it.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Me.Oggetto
        ctrGrafica.New_Load()

    End Sub
    Private Sub Mostra()
        On Error Resume Next
        ' If Oggetto is Nothing, errors are skipped and pEsci still ends False.
        pEsci = True
        Me.txtCodice.Text = Me.Oggetto.codice
        Me.txtDescrizione.Text = Me.Oggetto.Descrizione
        Me.txtId.Text = Me.Oggetto.IDCollega_Proviene
        pEsci = False
    End Sub
    Private Sub Registra()
        On Error Resume Next
        Me.Oggetto.codice = Me.txtCodice.Text
        Me.Oggetto.Descrizione = Me.txtDescrizione.Text
        Me.Oggetto.IDCollega_Proviene = Me.txtId.Text
    End Sub
    Public Shared Function getID(ByVal cmbElementoArchivio As ComboBoxEx) As Integer
        On Error Resume Next
        ' Yields the selected ListViewItem's Tag as an Integer, or 0 when nothing is selected or
        ' the cast fails.
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        Dim IDUnitaMisura As Integer = CInt(DirectCast(cmbElementoArchivio.SelectedItem, ListViewItem).Tag)
        Return IDUnitaMisura
    End Function

    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    Private WithEvents ctrGrafica As ctrGraficaImpianti
    Private Sub ctrGrafica_Aggiorna(ByVal sender As Object, ByVal e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub
End Class
End Namespace
