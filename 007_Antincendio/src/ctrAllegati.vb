' Lists the attachments read from the database in a checkable list split into a mandatory group
' and an "other" group, and lets the user add, edit, delete, tick and reorder them before they are
' written back. Init_Controllo prepares the list, its buttons, columns and groups and creates the
' collection; ReLoad fills the collection and builds one item per attachment, each item carrying
' its Allegato in Tag; Registra saves through SalvaAllegati. Between load and save the list items
' are the working copy: additions, edits, removals and reordering touch only the items until
' SalvaAllegati writes them out.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Helper.LogicalMessageBox

Public Class ctrAllegati

  Private Allegati As AllegatiCollection


  ''' <summary>
  ''' Shows a new instance in a form and returns the form's result; with On Error Resume Next a
  ''' failure while showing returns the default DialogResult.
  ''' </summary>
  Public Shared Function MostraInForm() As DialogResult
    On Error Resume Next
    Using c As New ctrAllegati
      Return LogicalUserControl.MostraInForm(c, "Elenco degli allegati", False)
    End Using
  End Function


#Region "Inizializzazione"

  Public Sub New()
    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()
    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    Me.Size = New Drawing.Size(600, 450)
    Me.MinimumSize = New Drawing.Size(400, 350)
  End Sub


  Protected Overrides Sub Init_Controllo()
    MyBase.Init_Controllo()

    ListAllegati.RicercaVisible = False
    ListAllegati.ToolStripVisible = True
    ListAllegati.BottoneElimina.Visible = True
    ListAllegati.CancElimina = True
    ListAllegati.BottoneModifica.Visible = True
    ListAllegati.DoppioClickModifica = True
    ListAllegati.BottoneNuovo.Visible = True
    ListAllegati.InsNuovo = True

    ' The check box mirrors each attachment's Allegato flag: it is set from it on load and copied
    ' back into it on save.
    ListAllegati.Lista.CheckBoxes = True
    ListAllegati.Lista.ShowItemToolTips = True
    'bottoni
    ListAllegati.AddBottone("btnSU", My.Resources.Resources.sposta_su_16, String.Empty, "Sposta in su l'allegato selezionato", True)
    ListAllegati.AddBottone("btnGIU", My.Resources.Resources.sposta_giu_16, String.Empty, "Sposta in giù l'allegato selezionato", False)
    ListAllegati.AddBottone("btnSel", Nothing, "Seleziona tutto", "Seleziona tutti gli allegati", True)
    ListAllegati.AddBottone("btnDeSel", Nothing, "Deseleziona tutto", "Deseleziona tutti gli allegati", False)

    ListAllegati.Lista.HeaderStyle = ColumnHeaderStyle.Nonclickable
    ListAllegati.Lista.Columns(0).Text = "Nome"
    ListAllegati.Lista.Columns(0).Width = 80
    ' Column 0 already exists and holds the name; the added columns give SubItems(1) the link and
    ' SubItems(2) the print flag, the positions AllegatoModifica updates.
    ListAllegati.Lista.Columns.Add("File", 200)
    ListAllegati.Lista.Columns.Add("Stampa", 60)
    ListAllegati.FillColumnIndex = 0

    AggiungiGruppi()

    ' Created empty here; ReLoad fills it from the database.
    Allegati = New AllegatiCollection

  End Sub

#End Region

#Region "Caricamento dati"

  Protected Overrides Sub ReLoad()
    MyBase.ReLoad()
    ' The collection must be read before MostraAllegati, which builds the items from it.
    Allegati.ReadFromDB()
    MostraAllegati()
  End Sub

  Public Overrides Function Controlla() As Boolean
    Return MyBase.Controlla()
  End Function

  Public Overrides Sub Registra()
    MyBase.Registra()
    SalvaAllegati()
  End Sub

  Private Sub AggiungiGruppi()
    ' Groups are cleared first so repeated calls, as from ResettaGruppi, do not add the "OB" and
    ' "AL" keys twice.
    ListAllegati.Lista.Groups.Clear()
    ListAllegati.Lista.Groups.Add("OB", "Allegati obbligatori")
    ListAllegati.Lista.Groups.Add("AL", "Altro")
  End Sub

  ''' <summary>
  ''' Reassigns every item to "OB" or "AL" from its Allegato's Obbligatorio flag, needed after
  ''' SpostaSU and SpostaGIU clear the groups.
  ''' </summary>
  Private Sub ResettaGruppi()
    Try
      AggiungiGruppi()

      Dim s As Allegato = Nothing
      For Each li As ListViewItem In ListAllegati.Items
        s = DirectCast(li.Tag, Allegato)
        li.Group = IIf(s.Obbligatorio, ListAllegati.Lista.Groups("OB"), ListAllegati.Lista.Groups("AL"))
      Next
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

  Private Sub MostraAllegati()
    ' BeginUpdate and EndUpdate sit outside the Try, so EndUpdate still runs when an error is
    ' logged.
    ListAllegati.BeginUpdate()
    Dim li As ListViewItem
    Try
      For Each s As Allegato In Allegati
        li = New ListViewItem
        ' Name holds the ID, while Tag holds the Allegato object itself, which the edit, delete
        ' and save steps read back.
        li.Name = s.ID
        li.Text = s.Nome
        li.ToolTipText = li.Text
        li.Checked = s.Allegato
        li.SubItems.Add(s.Link)
        li.SubItems.Add(IIf(s.Stampa, "sì", "no"))
        li.Group = IIf(s.Obbligatorio, ListAllegati.Lista.Groups("OB"), ListAllegati.Lista.Groups("AL"))
        li.Tag = s
        ListAllegati.Items.Add(li)
      Next
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
    ListAllegati.EndUpdate()
  End Sub

  ''' <summary>
  ''' Rebuilds the collection in list order, so the order of the optional attachments saved follows
  ''' their position on screen. Errors are logged and passed on to the caller.
  ''' </summary>
  Private Sub SalvaAllegati()
    Try
      Dim alls As New AllegatiCollection
      Dim s As Allegato = Nothing
      Dim li As ListViewItem
      For Each li In ListAllegati.Items
        s = DirectCast(li.Tag, Allegato)
        ' The tick state is copied into the object here, so ticking only affects the data once
        ' Registra runs.
        s.Allegato = li.Checked
        If Not s.Obbligatorio Then
          s.Ordine = 0
        End If
        alls.Add(s)
      Next

      'cancella automaticamente quelli che mancano in ListAllegati
      For Each a As Allegato In Allegati
        If alls.Find(a.ID) Is Nothing Then
          a.Delete()
        End If
      Next

      alls.WriteOnDB(Nothing)
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
      Throw
    End Try
  End Sub


#End Region

#Region "Gestione allegati"

  Private Sub AllegatoNuovo()
    Try
      Dim s As New Allegato
      s.Nome = "Nuovo allegato"
      ' The row is added only when the dialog returns OK; new attachments always go to the "AL"
      ' group, ticked, and become the only selected row.
      If ctrAllegato.MostraInForm(s) = Windows.Forms.DialogResult.OK Then
        Dim li As New ListViewItem
        li.Text = s.Nome
        li.ToolTipText = li.Text
        li.Checked = True
        li.SubItems.Add(s.Link)
        li.SubItems.Add(IIf(s.Stampa, "sì", "no"))
        li.Group = ListAllegati.Lista.Groups("AL")
        li.Tag = s
        ListAllegati.SelectedItems.Clear()
        ListAllegati.Items.Add(li)
        li.Selected = True
      End If
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

  ''' <summary>
  ''' The dialog edits the object in place; on OK the selected row's name, link and print columns
  ''' are refreshed from it, and the caller stores it back in Tag.
  ''' </summary>
  Private Sub AllegatoModifica(ByRef allegato As Allegato)
    Try
      If ctrAllegato.MostraInForm(allegato) = Windows.Forms.DialogResult.OK Then
        With DirectCast(ListAllegati.SelectedItems(0), Windows.Forms.ListViewItem)
          .Text = allegato.Nome
          .ToolTipText = .Text
          .SubItems(1).Text = allegato.Link
          .SubItems(2).Text = IIf(allegato.Stampa, "sì", "no")
        End With
      End If
      ListAllegati.Lista.Refresh()
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

  Private Sub AllegatoElimina()
    Try
      ' Removes the row only; the database record is deleted later by SalvaAllegati.
      ListAllegati.SelectedItems(0).Remove()
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

  Private Sub SpostaSU()
    On Error Resume Next
    If ListAllegati.SelectedItems.Count = 0 OrElse ListAllegati.SelectedItems(0) Is Nothing Then
      LogicalMessageBox.Show_Warning_SelezionaElemento()
      Exit Sub
    End If
    Dim li As ListViewItem = ListAllegati.SelectedItems(0)
    ' Only items in the "AL" group move; mandatory items are left where they are.
    Select Case li.Group.Name
      Case "AL"
        Dim i As Integer = li.Index
        ' The first item of the group cannot go higher; otherwise, with "AL" items at indices 3, 4
        ' and 5 and index 5 selected, the item is removed and reinserted at 4, swapping with its
        ' neighbour.
        If i = li.Group.Items(0).Index Then Exit Sub
        ListAllegati.SelectedItems.Clear()
        ListAllegati.Lista.BeginUpdate()
        ' Groups are cleared before the move and rebuilt by ResettaGruppi, so each item is
        ' reassigned in its new position.
        ListAllegati.Lista.Groups.Clear()
        li.Remove()
        ListAllegati.Items.Insert(i - 1, li)
        ResettaGruppi()
        ListAllegati.Lista.EndUpdate()
        li.Selected = True
    End Select
  End Sub

  Private Sub SpostaGIU()
    On Error Resume Next
    If ListAllegati.SelectedItems.Count = 0 OrElse ListAllegati.SelectedItems(0) Is Nothing Then
      LogicalMessageBox.Show_Warning_SelezionaElemento()
      Exit Sub
    End If
    Dim li As ListViewItem = ListAllegati.SelectedItems(0)
    Select Case li.Group.Name
      Case "AL"
        Dim i As Integer = li.Index
        ' Mirror of SpostaSU: the last item of the group stays, otherwise the item is reinserted
        ' one place lower.
        If i = li.Group.Items(li.Group.Items.Count - 1).Index Then Exit Sub
        ListAllegati.SelectedItems.Clear()
        ListAllegati.Lista.BeginUpdate()
        ListAllegati.Lista.Groups.Clear()
        li.Remove()
        ListAllegati.Items.Insert(i + 1, li)
        ResettaGruppi()
        ListAllegati.Lista.EndUpdate()
        li.Selected = True
    End Select
  End Sub

  ''' <summary>
  ''' Changes only the tick marks; the flags reach the objects on save.
  ''' </summary>
  Private Sub SelectAll(ByVal checked As Boolean)
    On Error Resume Next
    For Each li As ListViewItem In ListAllegati.Items
      li.Checked = checked
    Next
  End Sub

  Private Sub ListAllegati_Nuovo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAllegati.Nuovo
    AllegatoNuovo()
  End Sub

  Private Sub ListAllegati_Modifica(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAllegati.Modifica
    ' Does nothing when no row is selected.
    If ListAllegati.SelectedItems.Count = 0 Then Exit Sub
    With ListAllegati.SelectedItems(0)
      Dim a As Allegato = .Tag
      AllegatoModifica(a)
      .Tag = a
    End With
  End Sub

  Private Sub ListAllegati_Elimina(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAllegati.Elimina
    If ListAllegati.SelectedItems.Count = 0 Then Exit Sub
    ' Tag is read late-bound; mandatory attachments are refused before any confirmation is asked.
    If ListAllegati.SelectedItems(0).Tag.Obbligatorio Then
      LogicalMessageBox.Show_Warning("Gli allegati obbligatori previsti dalla normativa non possono essere eliminati.")
      Exit Sub
    End If
    If LogicalMessageBox.Show_Domanda_EliminaSelezionato Then AllegatoElimina()
  End Sub

  Private Sub ListAllegati_BottoneClicked(ByVal sender As Object, ByVal btnName As String) Handles ListAllegati.BottoneClicked
    ' Names match those given to AddBottone in Init_Controllo.
    Select Case btnName
      Case "btnSU"
        SpostaSU()
      Case "btnGIU"
        SpostaGIU()
      Case "btnSel"
        SelectAll(True)
      Case "btnDeSel"
        SelectAll(False)
    End Select
  End Sub

#End Region

End Class
