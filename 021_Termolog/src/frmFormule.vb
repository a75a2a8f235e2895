' Lists the formulas of the database named at construction and lets the user add, edit, duplicate
' or delete them. Mostra rebuilds the whole list and stores each formula's Id in the row's Tag.
' The edit, duplicate and delete handlers read that Tag from the first selected row. Edit and
' duplicate pass the Id and the database name to a frmFormula dialog and reload only when it
' returns OK. Keyboard shortcuts route through the same buttons once Shown turns on KeyPreview.
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi

Public Class frmFormule

    Private pNomeDB As String

    Public Sub New(ByVal nomeDB As String)

        ' Aggiunta chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent().
        pNomeDB = nomeDB

        btnElimina.Image = My.Resources.Resources.elimina_16
        btnModifica.Image = My.Resources.Resources.modifica_16

    End Sub

    Private Sub btnNuova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuova.Click
        On Error Resume Next
        ' Id 0 opens the dialog for a new formula.
        Dim MyFrm As New frmFormula(pNomeDB, 0)
        If MyFrm.ShowDialog = Windows.Forms.DialogResult.OK Then Mostra()
        ' A dialog shown with ShowDialog is not disposed when it closes, hence the explicit
        ' Dispose.
        MyFrm.Dispose()
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        On Error Resume Next
        ' With no row selected, SelectedItems(0) throws. On Error Resume Next then leaves id at 0,
        ' so the else branch shows the selection message.
        Dim id As Integer = CType(ListView1.SelectedItems(0).Tag, Integer)
        If id > 0 Then
            Dim MyFrm As New frmFormula(pNomeDB, id)
            If MyFrm.ShowDialog = Windows.Forms.DialogResult.OK Then Mostra()
            MyFrm.Dispose()
        Else
            MsgBox(My.Resources.Seleziona_un_elemento_da_modif0, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        Dim id As Integer = CType(ListView1.SelectedItems(0).Tag, Integer)
        If id > 0 Then
            If MsgBox(My.Resources.Elimino_la_formula_selezionata, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

            ' The row is removed only when Elimina returns nonzero; 0 means the delete failed (Elimina
            ' logs the error). The list is not reloaded after a delete.
            Dim eliminato As Integer = Formule.Elimina(Nothing, id)
            If eliminato = 0 Then
                MsgBox(My.Resources.Errore, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If
            ListView1.SelectedItems(0).Remove()

        Else
            MsgBox(My.Resources.Seleziona_un_elemento_da_elimi, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        btnModifica.PerformClick()
    End Sub

    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click
        On Error Resume Next
        Dim id As Integer = CType(ListView1.SelectedItems(0).Tag, Integer)
        If id > 0 Then
            ' Uses the same dialog as edit but with the Duplica flag set; the list reloads on OK.
            Dim MyFrm As New frmFormula(pNomeDB, id) With {.Duplica = True}
            If MyFrm.ShowDialog = Windows.Forms.DialogResult.OK Then Mostra()
            MyFrm.Dispose()
        Else
            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub


    Private Sub frmFormule_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Insert
                btnNuova.PerformClick()
            ' The Delete key still goes through the confirmation in btnElimina_Click.
            Case Keys.Delete
                btnElimina.PerformClick()
            Case Keys.Enter
                btnModifica.PerformClick()
        End Select
    End Sub


    Private Sub frmFormule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
    End Sub


    Private Sub frmFormule_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Lets the form's KeyDown see keys before the focused control, so Enter and Delete act
        ' even while the list has focus.
        Me.KeyPreview = True
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Dim NewItem As ListViewItem
        ' Suppresses redrawing while the list is cleared and refilled. On Error Resume Next still
        ' reaches EndUpdate if reading fails.
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        Dim MyElems As New Formule
        MyElems.readFromDB(Nothing, "")

        Dim intI As Integer
        For intI = 0 To MyElems.Count - 1
            NewItem = New ListViewItem
            NewItem.Text = "• " & MyElems(intI).Nome
            NewItem.SubItems.Add(MyElems(intI).ToString)
            NewItem.SubItems.Add(MyElems(intI).Tipo)
            NewItem.Tag = MyElems(intI).Id
            ' A true Ln puts the row in the second group and false puts it in the first, so the
            ' ListView needs at least two groups.
            If MyElems(intI).Ln Then
                NewItem.Group = ListView1.Groups.Item(1)
            Else
                NewItem.Group = ListView1.Groups.Item(0)
            End If
            ListView1.Items.Add(NewItem)
        Next
        ListView1.EndUpdate()
    End Sub

End Class
