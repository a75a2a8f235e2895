' Wraps a multi-column combo of anagrafica records with add, edit and search buttons and an
' alphabetical popup menu, and exposes the chosen record as ID and TextRicerca. The record table
' is loaded into _dataSource, either in the background when the control loads or on demand by
' SetID and SetRicerca. It is bound to the combo, and the first time the popup opens it is turned
' into menu items. Selection goes through SetID or SetRicerca, which set the combo's
' SelectedValue; the combo's change handler then re-derives _id and _ricerca and raises
' ValueChanged. After an add or edit the table is reloaded and DataBaseChanged is raised.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Namespace Lookup
Public Class ComboAnagrafica

  Private Const MSG_VALORE_EDIT_NON_TROVATO As String = "L'elemento che si vuole modificare '{0}' non è stato trovato."
  Private _campoRicerca As String = ""
  ''' <summary>
  ''' Display text of the current selection, or text typed that matched no single row; Nothing when
  ''' cleared.
  ''' </summary>
  Private _ricerca As Object = Nothing
  Private _campoIdentity As String = ""
  ''' <summary>
  ''' Current record ID: -1 means nothing selected, 0 is the blank row added when
  ''' AggiungiAnagraficaVuota is set.
  ''' </summary>
  Private _id As Integer = -1

  Protected _dataSource As DataTable = Nothing
  Private _highlighted As Boolean = False

  ''' <summary>
  ''' The menu bar only hosts ButtonAnagrafica, whose hidden item opens the popup;
  ''' ButtonAnagrafica.Visible doubles as the "popup is open" flag.
  ''' </summary>
  Private Context As New ContextMenuBar
  Private WithEvents ButtonAnagrafica As New ButtonItem

  Public Sub New()

    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    ' Set through the properties rather than the fields, so the combo's DisplayMember and
    ' ValueMember follow the same column names.
    Me.CampoRicerca = "Anagrafica"
    Me.CampoID = "IDAnagrafica"
    cmbRicerca.DropDownColumns = "Anagrafica,Indirizzo,Citta"

    btnAggiungi2.Image = My.Resources.aggiungi_16
    btnModifica2.Image = My.Resources.modifica_16
    btnCerca2.Image = My.Resources.Resources.cerca_16

    Context.Style = eDotNetBarStyle.StyleManagerControlled

    Context.Items.Add(ButtonAnagrafica)
    ButtonAnagrafica.PopupSide = ePopupSide.Bottom
    ButtonAnagrafica.Visible = False

  End Sub

  Public Event ValueChanged As EventHandler
  Public Event DataBaseChanged As EventHandler

  <System.ComponentModel.Category("Aspetto")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DefaultValue(False)>
  <System.ComponentModel.Description("Indica se il controllo ha il bordo evidenziato.")>
  Public Property Highlighted As Boolean
    Get
      Return _highlighted
    End Get
    Set(ByVal value As Boolean)
      _highlighted = value
      If (_highlighted) Then
        Highlighter.SetHighlightColor(cmbRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
      Else
        Highlighter.SetHighlightColor(cmbRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.None)
      End If
    End Set
  End Property

  <System.ComponentModel.Category("Aspetto")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DefaultValue(True)>
  <System.ComponentModel.Description("Abilita il bottone per aggiungere un nuovo elemento.")>
  Public Property AbilitaAggiunta() As Boolean
    Get
      Return btnAggiungi2.Visible
    End Get
    Set(ByVal value As Boolean)
      btnAggiungi2.Visible = value
      sistemabtnmenu()
    End Set
  End Property

  <System.ComponentModel.Category("Aspetto")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DefaultValue(True)>
  <System.ComponentModel.Description("Abilita il bottone per modificare l'elemento.")>
  Public Property AbilitaModifica() As Boolean
    Get
      Return btnModifica2.Visible
    End Get
    Set(ByVal value As Boolean)
      btnModifica2.Visible = value
      sistemabtnmenu()
    End Set
  End Property

  <System.ComponentModel.Category("Aspetto")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DefaultValue(True)>
  <System.ComponentModel.Description("Abilita il bottone per la ricerca.")>
  Public Property AbilitaRicerca() As Boolean
    Get
      Return btnCerca2.Visible
    End Get
    Set(ByVal value As Boolean)
      btnCerca2.Visible = value
      sistemabtnmenu()
    End Set
  End Property

  <System.ComponentModel.Category("Comportamento")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.Description("Campo in binding per la textbox di ricerca.")>
  Public Property CampoRicerca As String
    Get
      Return _campoRicerca
    End Get
    Set(ByVal value As String)
      _campoRicerca = value
      cmbRicerca.DisplayMember = value
    End Set
  End Property

  <System.ComponentModel.Category("Comportamento")>
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.Description("Campo in binding con l'identity dell'elemento.")>
  Public Property CampoID As String
    Get
      Return _campoIdentity
    End Get
    Set(ByVal value As String)
      _campoIdentity = value
      cmbRicerca.ValueMember = value
    End Set
  End Property

  <System.ComponentModel.Category("Comportamento")>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.Description("ID dell'elemento.")>
  Public Property ID() As Integer
    Get
      Return _id
    End Get
    Set(ByVal value As Integer)
      SetID(value)
    End Set
  End Property

  <System.ComponentModel.Category("Comportamento")>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.Description("Valore del campo ricerca.")>
  Public Property TextRicerca() As Object
    Get
      Return _ricerca
    End Get
    Set(ByVal value As Object)
      SetRicerca(value)
    End Set
  End Property

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DefaultValue(True)>
  <System.ComponentModel.Description("Aggiunge una anagrafica vuota alla lista (ID = 0).")>
  Public Property AggiungiAnagraficaVuota As Boolean = True

  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public ReadOnly Property AnagraficaSelezionata As Elementi.clAnagrafica
    Get
      ' ID 0 (the blank row) and -1 both give Nothing; otherwise a new object is read from the
      ' database on every access.
      If Not ID > 0 Then
        Return Nothing
      Else
        Dim item As New Elementi.clAnagrafica
        Call item.RetrieveFromDbSqlce(ID, False)
        Return item
      End If
    End Get
  End Property

  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.Description("Tipologia di soggetto predefinito.")>
  Public Property SoggettoSuggerito As Elementi.clAnagrafica.E_TIPO_SOGGETTO = Elementi.clAnagrafica.E_TIPO_SOGGETTO.Generico

  Public Sub sistemabtnmenu()
    ' The menu button is shown while at least one of the three action buttons is visible.
    btnMenu.Visible = btnCerca2.Visible OrElse btnModifica2.Visible OrElse btnAggiungi2.Visible
  End Sub

  Public Sub setFont()
    cmbRicerca.Font = New Font("Segoe ui", 10)
  End Sub

  Public Sub RefreshDB()
    Call FillLookup(True)
    ' Reapplies the current ID to the reloaded table; if that record no longer exists, SetID
    ' leaves the control cleared with ID -1.
    Call SetID(_id)
  End Sub

  Public Sub SelezionaPrimoElemento()
    If _dataSource Is Nothing Then
      Exit Sub
    End If
    If _dataSource.Rows.Count = 0 Then
      Exit Sub
    End If
    ' Takes the first row in table order; if the lookup returned no rows but the blank row was
    ' added, that blank row is what gets selected.
    Call SetID(_dataSource.Rows(0)(_campoIdentity))
  End Sub

  Private Sub cmbRicerca_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbRicerca.SelectedValueChanged
    ' Tag "A" is set by FillLookup() while rebinding the DataSource, so the change events fired by
    ' the rebind do not overwrite the selection or raise ValueChanged.
    If cmbRicerca.Tag = "A" Then
      Exit Sub
    End If

    _ricerca = cmbRicerca.Text
    ' _id is reset first and set again only when exactly one row has the selected value, so a
    ' failed conversion or lookup leaves it at -1.
    _id = -1

    Try
      If Not String.IsNullOrEmpty(_ricerca) Then
        Dim new_id As Integer = CType(cmbRicerca.SelectedValue, Integer)
        Dim rows() As DataRow = _dataSource.Select($"{_campoIdentity} = {new_id}")

        If rows.Length = 1 Then
          _id = rows(0)(_campoIdentity)
        End If

        ' Raised for every non-empty selection, including the blank row whose text is a single
        ' space; when the text is empty, only the reset above takes effect.
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
      End If
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il SelectedValueChanged di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub cmbRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbRicerca.KeyDown
    On Error Resume Next
    ' Delete selects the blank row (ID 0) when it exists in the list, otherwise clears the
    ' selection to -1.
    If e.KeyCode = Keys.Delete Then
      If AggiungiAnagraficaVuota Then
        SetID(0)
      Else
        SetID(-1)
      End If
    End If
  End Sub

  Private Sub cmbRicerca_BeforeMultiColumnPopupOpen(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmbRicerca.BeforeMultiColumnPopupOpen
    ' The combo's own multi-column dropdown is always cancelled and the popup menu is shown below
    ' the combo instead; a second click on the arrow closes an open menu.
    e.Cancel = True
    If ButtonAnagrafica.Visible Then
      ButtonAnagrafica.ClosePopup()
    Else
      ButtonAnagrafica.Visible = True
      ' Builds the menu items only if none exist yet; a forced rebuild happens in
      ' FillLookup(True).
      FillContext(False)
      Dim pnt As Point = Me.PointToScreen(New Point(cmbRicerca.Left, cmbRicerca.Bottom))
      ButtonAnagrafica.PopupMenu(pnt)
    End If
  End Sub

  Private Sub ButtonAnagrafica_PopupClose(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAnagrafica.PopupClose
    ButtonAnagrafica.Visible = False
  End Sub

  Private Sub ButtonAnagrafica_QueryPopupClose(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Events.CancelableEventSourceArgs) Handles ButtonAnagrafica.QueryPopupClose
    ' A user-initiated close is cancelled when the mouse is over one of this control's children,
    ' such as the combo. The popup then stays open and Visible stays True, so
    ' BeforeMultiColumnPopupOpen closes it by code instead of closing and immediately reopening
    ' it.
    If e.Source <> eEventSource.Code Then
      If Me.GetChildAtPoint(Me.PointToClient(MousePosition)) IsNot Nothing Then
        e.Cancel = True
      Else
      End If
    Else
    End If

  End Sub

  Private Sub btnAnagrafica_Click(ByVal sender As Object, ByVal e As EventArgs)
    Try
      ' Each menu item's Name holds the record ID as text (see GetBottoneAnagrafica), which SetID
      ' receives as an Integer. SetID then changes SelectedValue, which raises ValueChanged
      ' through the combo handler.
      Call SetID(sender.Name)
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante btnAnagrafica_Click di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub btnAggiungi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAggiungi2.Click
    Try
      Dim formInserimento As RensaTra.SearchAndEdit.FormEdit
      ' The new-record editor receives SoggettoSuggerito as the default subject type, and the form
      ' gets -1 as the element ID.
      Dim newElement As RensaTra.SearchAndEdit.EditControlBase = New UcEditAnagrafica(False, SoggettoSuggerito)
      formInserimento = New RensaTra.SearchAndEdit.FormEdit("Crea nuovo elemento", newElement, -1)

      Using formInserimento
        If formInserimento.ShowDialog = DialogResult.OK Then
          ' The table is reloaded before selecting, because the new record's ID is not yet in the
          ' cached _dataSource and SetID would otherwise leave the selection at -1.
          Call FillLookup(True)
          Call SetID(formInserimento.IDElemento)
          RaiseEvent DataBaseChanged(Me, EventArgs.Empty)
          RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End If
      End Using
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante l'aggiunta di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub btnModifica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModifica2.Click
    ' Editing needs a resolved record: text typed without a unique match (ID -1) and the blank row
    ' (ID 0) both show the "not found" message with the current text.
    If String.IsNullOrEmpty(_ricerca) OrElse _id <= 0 Then
      ShowMessageFailEdit(CStr(_ricerca))
      Exit Sub
    End If
    Try
      Dim formModifica As RensaTra.SearchAndEdit.FormEdit
      Dim EditElement As RensaTra.SearchAndEdit.EditControlBase = New UcEditAnagrafica
      formModifica = New RensaTra.SearchAndEdit.FormEdit("Modifica elemento esistente", EditElement, _id)
      Using formModifica
        If formModifica.ShowDialog = DialogResult.OK Then
          Call FillLookup(True)
          Call SetID(formModifica.IDElemento)
          RaiseEvent DataBaseChanged(Me, EventArgs.Empty)
          RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End If
      End Using
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante la modifica di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub btnCerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerca2.Click
    Try
      Dim formRicerca As RensaTra.SearchAndEdit.FormSearchAndSelect
      Dim SearchElement As RensaTra.SearchAndEdit.SearchControlBase = New UcRicercaAnagrafica
      formRicerca = New RensaTra.SearchAndEdit.FormSearchAndSelect("Ricerca elemento", SearchElement)
      Using formRicerca
        If formRicerca.ShowDialog = DialogResult.OK Then
          ' No reload here: if the chosen ID is not in the cached table, SetID leaves the
          ' selection at -1, yet ValueChanged is still raised.
          Call SetID(formRicerca.IDElemento)
          RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End If

      End Using
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante la ricerca di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    MyBase.OnLoad(e)
    If Me.DesignMode Then
      Exit Sub
    End If
    ' Throws ArgumentNullException at load when CampoID or CampoRicerca is empty. The asynchronous
    ' load is skipped if SetID or SetRicerca already filled the table.
    ControllaCoerenzaCampi()
    If _dataSource Is Nothing Then
      FillLookupAync()
    End If
  End Sub

  Public Sub ShowMessageFailEdit(ByVal value As String)
    Dim message = String.Format(MSG_VALORE_EDIT_NON_TROVATO, value)
    MessageBox.Show(Me.FindForm, message)
  End Sub

  Private Sub ControllaCoerenzaCampi()
    If String.IsNullOrEmpty(_campoIdentity) Then
      Throw New ArgumentNullException("CampoID")
    End If
    If String.IsNullOrEmpty(_campoRicerca) Then
      Throw New ArgumentNullException("CampoRicerca")
    End If
  End Sub

  Private Sub FillLookup(ByVal forza As Boolean)
    Try
      _dataSource = UcRicercaAnagrafica.GetRicercaLookup(forza)
      If AggiungiAnagraficaVuota Then
        ' The blank entry gets ID 0 and a single-space display text. That space is what
        ' FillContext recognises as whitespace and turns into the "Elimina" item.
        If _dataSource.Select("IDAnagrafica = 0").Length = 0 Then
          Dim rowVuota As DataRow
          rowVuota = _dataSource.NewRow
          rowVuota(_campoIdentity) = 0
          rowVuota(_campoRicerca) = " "
          _dataSource.Rows.Add(rowVuota)
        End If
      End If
      Call FillLookup()
      ' When a reload is forced and the menu was already built, it is rebuilt so added or edited
      ' records appear in it.
      If forza AndAlso ButtonAnagrafica.SubItems.Count > 0 Then
        FillContext(forza)
      End If
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il FillLookup di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub FillLookupAync()
    Try
      If WorkerDataSource Is Nothing Then
        WorkerDataSource = New System.ComponentModel.BackgroundWorker
      End If
      ' RunWorkerAsync throws while the worker is still running, so a second call during a load is
      ' simply skipped.
      If WorkerDataSource.IsBusy = False Then
        WorkerDataSource.RunWorkerAsync()
      End If
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il FillLookupAync di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub FillLookup()
    Try
      cmbRicerca.Tag = "A"
      cmbRicerca.DataSource = _dataSource
      cmbRicerca.Tag = ""
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il FillLookup di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Private Sub FillContext(ByVal forza As Boolean)
    Try
      ' Without forza an existing menu is kept as is. The items are cleared before the null check,
      ' so a missing table leaves an empty menu.
      If ButtonAnagrafica.SubItems.Count > 0 AndAlso Not forza Then
        Exit Sub
      End If
      ButtonAnagrafica.SubItems.Clear()
      If _dataSource Is Nothing Then
        Exit Sub
      End If
      ' With up to 20 rows every record is a top-level item. Above that, records are grouped under
      ' "0-9", a letter, or "#" according to the first character of the item text.
      If _dataSource.Rows.Count <= 20 Then
        For Each row As DataRow In _dataSource.Rows
          Dim btnanagrafico As ButtonItem = GetBottoneAnagrafica(row)
          If String.IsNullOrWhiteSpace(btnanagrafico.Text) Then
            btnanagrafico.Text = "Elimina"
            btnanagrafico.Image = My.Resources.elimina_16
          End If
          ButtonAnagrafica.SubItems.Add(btnanagrafico)
        Next
      Else
        Dim btnletter As ButtonItem = Nothing
        Dim btnnumeri As ButtonItem = Nothing
        Dim btnsymbols As ButtonItem = Nothing
        For Each row As DataRow In _dataSource.Rows
          Dim btnanagrafico As ButtonItem = GetBottoneAnagrafica(row)
          If String.IsNullOrWhiteSpace(btnanagrafico.Text) Then
            btnanagrafico.Text = "Elimina"
            btnanagrafico.Image = My.Resources.elimina_16
            ButtonAnagrafica.SubItems.Add(btnanagrafico)
          Else
            Dim lettera As Char = btnanagrafico.Text.Substring(0, 1).ToUpper
            If Char.IsDigit(lettera) Then
              If btnnumeri Is Nothing Then
                btnnumeri = New ButtonItem
                btnnumeri.Name = "btnNumeri"
                btnnumeri.Text = "0-9"
                ButtonAnagrafica.SubItems.Add(btnnumeri)
              End If
              btnnumeri.SubItems.Add(btnanagrafico)
            ElseIf Char.IsLetter(lettera) Then
              ' A letter group is reused only while consecutive rows share the same initial. With
              ' rows starting A, B, A, two separate "A" groups are created, so the grouping
              ' follows the table's row order.
              If btnletter Is Nothing OrElse btnletter.Name <> btnanagrafico.Text.Substring(0, 1).ToUpper Then
                btnletter = New ButtonItem
                btnletter.Name = btnanagrafico.Text.Substring(0, 1).ToUpper
                btnletter.Text = btnletter.Name
                ButtonAnagrafica.SubItems.Add(btnletter)
              End If
              btnletter.SubItems.Add(btnanagrafico)
            Else
              If btnsymbols Is Nothing Then
                btnsymbols = New ButtonItem
                btnsymbols.Name = "btnSimboli"
                btnsymbols.Text = "#"
                ButtonAnagrafica.SubItems.Add(btnsymbols)
              End If
              btnsymbols.SubItems.Add(btnanagrafico)
            End If

          End If

        Next
      End If

    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il FillContext di LogicalLookup: {ex.Message}")
    End Try

  End Sub

  Private Function GetBottoneAnagrafica(ByVal row As DataRow) As ButtonItem
    On Error Resume Next
    GetBottoneAnagrafica = New ButtonItem

    ' The ID is stored as the item Name so btnAnagrafica_Click can recover it without looking the
    ' row up again.
    GetBottoneAnagrafica.Name = row(_campoIdentity).ToString
    GetBottoneAnagrafica.Text = row(_campoRicerca).ToString.Trim
    If Not String.IsNullOrEmpty(row("Indirizzo").ToString) OrElse Not String.IsNullOrEmpty(row("Citta").ToString) Then
      ' Adds address and city in gray markup when either is non-empty. For example, name "ABC"
      ' with Indirizzo "Via 1" and an empty Citta gives "ABC<font color='Gray'> - Via 1, </font>".
      GetBottoneAnagrafica.Text &= String.Format("<font color='Gray'> - {0}, {1}</font>", row("Indirizzo").ToString, row("Citta").ToString)
    End If
    GetBottoneAnagrafica.Image = My.Resources.anagrafica_16
    AddHandler GetBottoneAnagrafica.Click, AddressOf btnAnagrafica_Click

  End Function

  Private Sub SetID(ByVal idElemento As Integer)
    ' State is cleared before the lookup, so any ID without a matching row leaves the control
    ' empty with ID -1, and negative IDs stop right after clearing.
    _id = -1
    _ricerca = Nothing
    cmbRicerca.SelectedValue = -1
    If idElemento < 0 Then Exit Sub
    Try
      If _dataSource Is Nothing Then
        ' Loads the table synchronously if the background load has not finished yet, so SetID
        ' works even before OnLoad.
        FillLookup(False)
      End If
      Dim rows() As DataRow = _dataSource.Select($"{_campoIdentity} = {idElemento}")
      ' Exactly one row must match. For example, SetID(5) with a row whose ID is 5 sets _id to 5
      ' and _ricerca to that row's display text, while SetID(99) with no such row leaves _id at
      ' -1.
      If rows.Length = 1 Then
        _id = idElemento
        _ricerca = rows(0)(_campoRicerca)
        cmbRicerca.SelectedValue = _id
      End If
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il SetID di LogicalLookup: {ex.Message}")
    End Try
  End Sub

  Public Sub SetRicerca(ByVal text As Object)
    _id = -1
    _ricerca = Nothing
    cmbRicerca.SelectedValue = -1

    If String.IsNullOrEmpty(text) Then
      Exit Sub
    End If
    Try
      If _dataSource Is Nothing Then
        FillLookup(False)
      End If
      ' Quotes are doubled for the DataTable.Select expression, so the text D'X becomes the
      ' literal 'D''X'.
      Dim rows() As DataRow = _dataSource.Select($"{_campoRicerca} = '{text.ToString.Replace("'", "''")}'")

      If rows.Length = 1 Then
        _id = rows(0)(_campoIdentity)
        _ricerca = text.ToString
        cmbRicerca.SelectedValue = _id
      Else
        _id = -1
        _ricerca = text.ToString
        cmbRicerca.Text = _ricerca
      End If
    Catch ex As Exception
      Trace.WriteLine($"[{Date.Now}] Errore non gestito durante il SetRicerca di LogicalLookup: {ex.Message}")
    End Try

  End Sub

  Private WithEvents WorkerDataSource As System.ComponentModel.BackgroundWorker

  Private Sub WorkerDataSource_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerDataSource.DoWork
    On Error Resume Next
    e.Result = UcRicercaAnagrafica.GetRicercaLookup(False)
  End Sub

  Private Sub WorkerDataSource_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerDataSource.RunWorkerCompleted
    On Error Resume Next
    ' The combo is disabled while FillLookup(False) loads and binds the table on the UI thread.
    ' That happens only if no SetID or SetRicerca call has already filled _dataSource.
    cmbRicerca.Enabled = False

    If _dataSource Is Nothing Then
      FillLookup(False)
    End If
    cmbRicerca.Enabled = True

  End Sub

End Class
End Namespace
