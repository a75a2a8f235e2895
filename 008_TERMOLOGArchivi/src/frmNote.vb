' Edits a set of dated note revisions kept in a temporary folder, each stored as a Word-format
' file shown in the text editor control. The constructor loads the collection from the folder.
' Mostra lists it newest first and stores each collection index in the list item's Tag. Selecting
' an item runs CaricaRevisione, which saves the editor into the current revision's file before
' loading the chosen one. pRevisione is the current revision that every save writes to, and
' closing the form saves it and then the whole collection.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Revisioni

Public Class frmNote
  Inherits RensaTra.LogicalForm

#Region "proprieta'"
  Private pFolderTemp As String
  Private pRevisioni As clRevisioni
  ''' <summary>
  ''' Revision whose file receives the editor's text; when Nothing, every save of the current note
  ''' is skipped.
  ''' </summary>
  Private pRevisione As clRevisione

  Public Property FolderTemp() As String
    Get
      Return pFolderTemp
    End Get
    Set(ByVal Value As String)
      pFolderTemp = Value
    End Set
  End Property

  Public Property LeRevisioni() As clRevisioni
    Get
      Return pRevisioni
    End Get
    Set(ByVal Value As clRevisioni)
      pRevisioni = Value
    End Set
  End Property

  Public Property Revisione() As clRevisione
    Get
      Return pRevisione
    End Get
    Set(ByVal Value As clRevisione)
      pRevisione = Value
    End Set
  End Property
#End Region

#Region "New"
  Public Sub New(ByVal CartellaTemp As String)
    MyBase.New()

    ' Errors are ignored line by line, so a failed load or resource lookup does not stop the form
    ' from being built.
    On Error Resume Next
    'This call is required by the Windows Form Designer.
    InitializeComponent()

    On Error Resume Next
    pFolderTemp = CartellaTemp

    ' On a new instance the field is always Nothing, so the collection is always loaded from
    ' CartellaTemp.
    If pRevisioni Is Nothing Then
      pRevisioni = New clRevisioni
      pRevisioni.Carica(pFolderTemp)
    End If

    btnxNuovo.Image = My.Resources.nuovo_24
    btnxElimina.Image = My.Resources.elimina_24
    btnxDuplica.Image = My.Resources.duplica_24
    btnxStampa.Image = My.Resources.stampa_
    PanelRevisioni.Width = 120
  End Sub
#End Region

#Region "Metodi privati"
  Private Sub Mostra()
    On Error Resume Next
    Dim Riga As System.Windows.Forms.ListViewItem
    Dim Revis As clRevisione
    Dim x As Integer

    lstRevisioni.FullRowSelect = True
    lstRevisioni.HideSelection = False
    lstRevisioni.MultiSelect = False

    lstRevisioni.BeginUpdate()
    lstRevisioni.Items.Clear()
    lstRevisioni.Cursor = Cursors.Hand

    ' Walks backwards so the last-added revision sits at list position 0; with 3 revisions,
    ' positions 0, 1 and 2 carry Tags 2, 1 and 0.
    For x = pRevisioni.Count - 1 To 0 Step -1
      Revis = pRevisioni.Item(x)

      Riga = New System.Windows.Forms.ListViewItem
      Riga.Text = Revis.Data.ToShortDateString
      Riga.Tag = x
      Riga.Name = Revis.GUID
      Riga.ImageIndex = 0
      Riga.StateImageIndex = 0
      lstRevisioni.Items.Add(Riga)
    Next
    lstRevisioni.EndUpdate()
  End Sub

  Private Sub Registra()
    On Error Resume Next
    ' The open note's file is written first, then the collection itself.
    RegistraNotaCorrente()
    pRevisioni.Salva(pFolderTemp)
  End Sub

  Private Sub RegistraNotaCorrente()
    On Error Resume Next
    If pRevisione IsNot Nothing Then
      GestoreTxtControl.SalvaFile(txtTextNote, pRevisione.NomeFileDOC)
    End If
  End Sub

  Private Sub CaricaRevisione()
    On Error Resume Next
    ' Saves the outgoing revision before the editor is overwritten by the newly selected one.
    If pRevisione IsNot Nothing Then
      GestoreTxtControl.SalvaFile(txtTextNote, pRevisione.NomeFileDOC)
    End If

    pRevisione = pRevisioni.Item(CInt(lstRevisioni.SelectedItems(0).Tag))
    ' If the file is missing, the editor keeps whatever text it already holds.
    If File.Exists(pRevisione.NomeFileDOC) Then
      txtTextNote.Load(pRevisione.NomeFileDOC, TXTextControl.StreamType.MSWord)
    End If
    Me.Text = pRevisione.Data.ToString("f")
  End Sub
#End Region

#Region "Eventi Form"
  Private Sub frmNote_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Registra()
  End Sub

  Private Sub frmNote_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    On Error Resume Next
    Mostra()

    Application.DoEvents()
    ' List item 0 is the collection's last element, hence Count - 1; selecting it also fires
    ' SelectedIndexChanged.
    If lstRevisioni.Items.Count > 0 Then
      lstRevisioni.Items(0).Selected = True
      pRevisione = pRevisioni.Item(pRevisioni.Count - 1)
      Me.Text = pRevisione.Data.ToString("f")
      txtTextNote.Load(pRevisione.NomeFileDOC, TXTextControl.StreamType.MSWord)
    Else
      ' An empty folder starts with a fresh revision.
      btnxNuovo.PerformClick()
    End If
    txtTextNote.Focus()
  End Sub
#End Region

#Region "Eventi Controlli"
  Private Sub lstRevisioni_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRevisioni.SelectedIndexChanged
    ' Items.Clear in Mostra raises this event with nothing selected; the guard keeps
    ' CaricaRevisione from reading an empty selection.
    If lstRevisioni.SelectedItems.Count = 0 Then Exit Sub
    CaricaRevisione()
  End Sub

  Private Sub btnNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnxNuovo.Click
    On Error Resume Next

    RegistraNotaCorrente()
    pRevisione = New clRevisione
    ' The GUID gives each revision its own file name in the folder.
    pRevisione.NomeFileDOC = Path.Combine(pFolderTemp, "Revisione_" & pRevisione.GUID & ".doc")
    ' The new file is written from the editor's current content; the editor is only cleared at the
    ' end.
    GestoreTxtControl.SalvaFile(txtTextNote, pRevisione.NomeFileDOC)
    pRevisioni.Add(pRevisione)

    Mostra()

    ' Selecting the top item, which is the new revision, also triggers CaricaRevisione.
    lstRevisioni.Items.Item(0).Selected = True
    pRevisione = pRevisioni.Item(pRevisioni.Count - 1)
    Me.Text = pRevisione.Data.ToString("f")
    txtTextNote.Text = ""
  End Sub

  Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnxElimina.Click
    On Error Resume Next
    If MsgBox(My.Resources.Elimino_le_modifiche_al_docume, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

    If pRevisione IsNot Nothing Then
      If File.Exists(pRevisione.NomeFileDOC) Then File.Delete(pRevisione.NomeFileDOC)
      ' After removal, Mostra rebuilds the list so that the Tags match the shifted collection
      ' indices.
      pRevisioni.Remove(pRevisione)
      lstRevisioni.SelectedItems(0).Remove()
      ' With no current revision, later saves cannot write the cleared editor into the deleted
      ' file.
      pRevisione = Nothing
      Mostra()
      Me.Text = "Note"
    End If
    txtTextNote.Text = ""
  End Sub

  Private Sub btnDuplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnxDuplica.Click
    On Error Resume Next
    If pRevisione Is Nothing Then Exit Sub

    ' The duplicate receives a copy of the editor's current text under its own GUID file and
    ' becomes the current revision.
    Dim Revisione As New clRevisione
    Revisione.NomeFileDOC = Path.Combine(pFolderTemp, "Revisione_" & Revisione.GUID & ".doc")
    GestoreTxtControl.SalvaFile(txtTextNote, Revisione.NomeFileDOC)
    pRevisioni.Add(Revisione)

    Mostra()

    lstRevisioni.Items.Item(0).Selected = True
    pRevisione = Revisione
    Me.Text = Revisione.Data.ToString("f")
  End Sub

  Private Sub btnStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnxStampa.Click
    txtTextNote.Print("TERMOLOG")
  End Sub
#End Region

End Class
