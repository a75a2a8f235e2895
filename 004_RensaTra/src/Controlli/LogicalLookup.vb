' A user control that picks one record from a DataTable by its identity column and a display
' column. The record is entered either in a text box with auto-complete suggestions or in a grid
' drop-down. The table is loaded on first need through a SearchControlBase, created by reflection
' from the configured assembly and type names, either in OnLoad or on the first SetID or
' SetRicerca. SetID, SetRicerca and the validation and selection handlers keep _id, _ricerca and
' both editors in step: each one resets that state, then accepts only a single matching row. The
' add, edit and search buttons open dialogs built from reflected types and then select the
' returned id.
Imports System.Windows.Forms
Imports System.Drawing
Imports DevComponents.DotNetBar.Controls
Imports RensaTra.SearchAndEdit
Imports System.Reflection

Namespace Controlli
''' <summary>
''' Rappresenta una lookup tra gerarchie, che permette il caricamento inteligente di una gerarchia senza l'appesantimento causato dal caricamento preventivo di tutte le gerarchie.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class LogicalLookup
    Inherits System.Windows.Forms.UserControl
    Implements IRequired

#Region " Costanti "

    ''' <summary>
    ''' The {0} placeholder receives the text the user typed; ShowMessageFailSearch fills it.
    ''' </summary>
    Private Const MSG_VALORE_NON_TROVATO As String = "Il valore ricercato '{0}' non ha dato risultati validi."

    Private Const MSG_VALORE_EDIT_NON_TROVATO As String = "L'elemento che si vuole modificare '{0}' non è stato trovato."

#End Region

#Region " Variabili membro "

    ''' <summary>
    ''' Name of the column shown to the user and matched against typed text; it is also the combo's
    ''' DisplayMember.
    ''' </summary>
    Private _campoRicerca As String = ""

    ''' <summary>
    ''' Current display value. SetID stores the raw cell from the row, while the text handlers store
    ''' a string.
    ''' </summary>
    Private _ricerca As Object = Nothing

    Private _campoIdentity As String = ""

    ''' <summary>
    ''' Identity of the selected row; -1 means no row is selected, and every resolving method resets
    ''' it to -1 before searching.
    ''' </summary>
    Private _id As Int32 = -1

    ''' <summary>
    ''' Protected so that a derived class overriding FillLookup() can read the loaded table; Nothing
    ''' until the first load.
    ''' </summary>
    Protected _dataSource As DataTable = Nothing

    ''' <summary>
    ''' Assembly and type names used with Assembly.Load and CreateInstance; the search pair also
    ''' supplies the lookup data in FillLookup(forza).
    ''' </summary>
    Private _asmRicerca As String = "", _typeRicerca As String = ""
    Private _asmModifica As String = "", _typeModifica As String = ""

    Private _AutoValidate As Boolean = False

    Private _modalita As Modalità = Modalità.Lista

    Private _highlighted As Boolean = False

    Private _isRequired As Boolean = False
    Private _readOnly As Boolean = False

#End Region

#Region " Enumerazioni "

    ''' <summary>
    ''' Only Lista (0) and Griglia (1) are handled by the mode switches; the aliases share those
    ''' values, while SQLCompact (2) and ad_Leggera (3) match no case, so they leave visibility and
    ''' loading unchanged.
    ''' </summary>
    Public Enum Modalità
        Lista
        Griglia
        ' names the 008 lookups give to the two modes: a text box with suggestions, a grid drop-down
        TextBox = Lista
        Maschera = Griglia
        DropDown = Griglia
        FinestraDialogo = Griglia
        Visibile = Griglia
        ' named by part 012 (heat accounting)
        SQLCompact = 2
        ad_Leggera = 3
    End Enum

#End Region

#Region " Eventi "

    ''' <summary>
    ''' Raised after a text validation, after a combo selection with non-empty text, and after a
    ''' confirmed add, edit or search.
    ''' </summary>
    Public Event ValueChanged As EventHandler

    ''' <summary>
    ''' Raised only after the add or edit dialog returns OK, once the table has been reloaded.
    ''' </summary>
    Public Event DataBaseChanged As EventHandler

#End Region


    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Proprieta "

#Region " Aspetto "

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Indica se il controllo ha il bordo evidenziato.")> _
    Public Property Highlighted As Boolean
        Get
            Return _highlighted
        End Get
        Set(value As Boolean)
            ' Both editors get the highlight so it shows whichever one the current mode makes
            ' visible.
            _highlighted = value
            If _highlighted = True Then
                Highlighter.SetHighlightColor(cmbRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.Green)
                Highlighter.SetHighlightColor(txtRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.Green)
            Else
                Highlighter.SetHighlightColor(cmbRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.None)
                Highlighter.SetHighlightColor(txtRicerca, DevComponents.DotNetBar.Validator.eHighlightColor.None)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Abilita il bottone per aggiungere un nuovo elemento.")> _
    Public Property AbilitaAggiunta As Boolean
        Get
            ' The setting lives in the button's Visible flag, which ControllaCoerenzaCampi reads
            ' to decide whether the edit assembly is required.
            Return btnAggiungi2.Visible
        End Get
        Set(value As Boolean)
            btnAggiungi2.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Abilita il bottone per modificare l'elemento.")> _
    Public Property AbilitaModifica As Boolean
        Get
            Return btnModifica2.Visible
        End Get
        Set(value As Boolean)
            btnModifica2.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Abilita il bottone per la ricerca.")> _
    Public Property AbilitaRicerca As Boolean
        Get
            Return btnCerca2.Visible
        End Get
        Set(value As Boolean)
            btnCerca2.Visible = value
        End Set
    End Property

#End Region

#Region " Comportamento "

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Campo in binding per la textbox di ricerca.")> _
    Public Property CampoRicerca As String
        Get
            Return _campoRicerca
        End Get
        Set(value As String)
            _campoRicerca = value
            ' Kept in step with the combo so that grid mode displays the same column that text
            ' mode matches.
            cmbRicerca.DisplayMember = value
        End Set
    End Property

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Campo in binding con l'identity dell'elemento.")> _
    Public Property CampoID As String
        Get
            Return _campoIdentity
        End Get
        Set(value As String)
            _campoIdentity = value
            cmbRicerca.ValueMember = value
        End Set
    End Property

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("ID dell'elemento.")> _
    Public Property ID As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            ' Any assignment goes through SetID. For example, ID = 7 with no row 7 leaves ID at -1
            ' and both editors empty.
            SetID(value)
        End Set
    End Property

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Valore del campo ricerca.")> _
    Public Property TextRicerca As Object
        Get
            Return _ricerca
        End Get
        Set(value As Object)
            ' Assignment goes through SetRicerca, so an unmatched text is kept but ID becomes -1.
            SetRicerca(value)
        End Set
    End Property

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Indica se la text gestisce automaticamente la validazione.")> _
    Public Property AutoValidazione As Boolean
        Get
            Return _AutoValidate
        End Get
        Set(value As Boolean)
            _AutoValidate = value
        End Set
    End Property

#End Region

#Region " Varie "

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(Modalità.Lista)>
    <System.ComponentModel.Description("Modalità di visualizzazione del drop down.")> _
    Public Property ModalitaDropDown As Modalità
        Get
            Return _modalita
        End Get
        Set(value As Modalità)
            _modalita = value
            ' Switches which editor is visible; FillLookup() fills only the editor of the current
            ' mode, so changing mode after loading needs RefreshDB to populate the other one.
            Select Case value
                Case Modalità.Lista
                    cmbRicerca.Visible = False
                    txtRicerca.Visible = True

                Case Modalità.Griglia
                    cmbRicerca.Visible = True
                    txtRicerca.Visible = False

            End Select
        End Set
    End Property
#End Region

#End Region

#Region "Metodi"

    Public Sub setFont()
        txtRicerca.Font = New Font("Segoe ui", 10)
        cmbRicerca.Font = New Font("Segoe ui", 10)
        ' Adds five pixels so that the control fits the enlarged combo.
        Me.Height = cmbRicerca.Height + 5
    End Sub

    Public Sub SetAssemblyRicerca(assembly As String, ricerca As String)
        _asmRicerca = assembly
        _typeRicerca = ricerca
    End Sub

    Public Sub SetAssemblyModifica(assembly As String, modifica As String)
        _asmModifica = assembly
        _typeModifica = modifica
    End Sub

    Public Sub SetColonneGriglia(colonneValue As String)
        cmbRicerca.DropDownColumns = colonneValue
    End Sub

    Public Sub RefreshDB()
        ' A forced reload followed by SetID(ID) re-resolves the current selection against the new
        ' rows. If that row no longer exists, the control ends up empty.
        FillLookup(True)
        SetID(ID)
    End Sub

    ''' <summary>
    ''' Seleziona il primo elemento della sorgente dati del controllo.
    ''' </summary>
    Public Sub SelezionaPrimoElemento()
        If _dataSource Is Nothing Then Exit Sub
        If _dataSource.Rows.Count = 0 Then Exit Sub
        ' The identity cell is converted to Int32 when it is passed to SetID.
        SetID(_dataSource.Rows(0)(_campoIdentity))
    End Sub

#Region "Validazione"

    Private Sub txtRicerca_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtRicerca.Validating
        ' Skips the check when an earlier handler has already cancelled validation.
        If e.Cancel Then Return
        Try
            If _AutoValidate = True AndAlso Not String.IsNullOrEmpty(txtRicerca.Text) Then
                ' Text that matches a suggestion passes without a table lookup; otherwise exactly
                ' one row must equal it.
                If txtRicerca.AutoCompleteCustomSource.Contains(txtRicerca.Text) = False Then
                    ' Single quotes are doubled for the filter syntax: with CampoRicerca "Descr"
                    ' and text it's, the filter becomes Descr = 'it''s'.
                    Dim risultato As DataRow() = _dataSource.Select(String.Format("{0} = '{1}'", _campoRicerca, txtRicerca.Text.Replace("'", "''")))
                    If Not risultato.Length = 1 Then
                        ShowMessageFailSearch(txtRicerca.Text)
                        e.Cancel = True

                    End If
                End If
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il Validating di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try
    End Sub

    Private Sub txtRicerca_Validated(sender As Object, e As EventArgs) Handles txtRicerca.Validated
        _ricerca = txtRicerca.Text

        ' Clears the id first, so empty or unmatched text leaves no selection while the typed text
        ' stays in _ricerca.
        _id = -1

        Try
            If Not String.IsNullOrEmpty(_ricerca) Then

                Dim risultato As DataRow() = _dataSource.Select(String.Format("{0} = '{1}'", _campoRicerca, CStr(_ricerca).Replace("'", "''")))

                If (risultato.Length = 1) Then
                    _id = risultato(0)(_campoIdentity)

                    ' The text is rewritten with the stored value; DataTable.Select compares
                    ' case-insensitively by default, so casing typed by the user is replaced.
                    txtRicerca.Text = risultato(0)(_campoRicerca)

                End If
            End If


            ' Raised even when nothing matched, so listeners see the cleared id.
            RaiseEvent ValueChanged(Me, EventArgs.Empty)

        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il Validated di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try

    End Sub

    Private Sub cmbRicerca_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbRicerca.SelectedValueChanged
        ' FillLookup() sets Tag to "A" while it binds the combo, so selection changes caused by
        ' the binding are ignored here.
        If cmbRicerca.Tag = "A" Then Exit Sub
        _ricerca = cmbRicerca.Text

        _id = -1

        Try
            If Not String.IsNullOrEmpty(_ricerca) Then

                ' The filter is numeric and unquoted, so the identity column must hold numbers.
                Dim val As Integer = cmbRicerca.SelectedValue
                Dim risultato As DataRow() = _dataSource.Select(String.Format("{0} = {1}", _campoIdentity, val))

                If (risultato.Length = 1) Then _id = risultato(0)(_campoIdentity)

                RaiseEvent ValueChanged(Me, EventArgs.Empty)

            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il SelectedValueChanged di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try
    End Sub

    Private Sub cmbRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbRicerca.KeyDown

        On Error Resume Next

        If e.KeyCode = Keys.Delete Then
            ' Nothing converts to 0 for Int32, so the state is cleared and then a row with
            ' identity 0 is looked up.
            SetID(Nothing)
        End If
    End Sub
#End Region

#Region "Colonna Azioni"

    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi2.Click
        Try
            ' The edit control comes from the configured assembly and type; -1 tells FormEdit that
            ' a new element is being created.
            Dim controlloModifica As EditControlBase = CType(Assembly.Load(_asmModifica).CreateInstance(_typeModifica), EditControlBase)

            Using Form As New SearchAndEdit.FormEdit("Crea nuovo elemento", controlloModifica, -1)
                If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Reloads before selecting so that the new row is already in _dataSource when
                    ' SetID resolves Form.IDElemento.
                    FillLookup(True)
                    SetID(Form.IDElemento)
                    RaiseEvent DataBaseChanged(Me, EventArgs.Empty)
                    RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
            End Using
        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante l'aggiunta di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try
    End Sub

    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica2.Click
        ' Editing needs a resolved selection. _ricerca is converted for the emptiness check, and
        ' an id of 0 or below counts as none.
        If String.IsNullOrEmpty(_ricerca) OrElse _id <= 0 Then
            ShowMessageFailEdit(_ricerca)
            Exit Sub
        End If
        Try
            Dim controlloModifica As EditControlBase = CType(System.Reflection.Assembly.Load(_asmModifica).CreateInstance(_typeModifica), EditControlBase)
            Using Form As New SearchAndEdit.FormEdit("Modifica elemento esistente", controlloModifica, _id)
                If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FillLookup(True)
                    SetID(Form.IDElemento)
                    RaiseEvent DataBaseChanged(Me, EventArgs.Empty)
                    RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
            End Using
        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante la modifica di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try
    End Sub


    Private Sub btnCerca_Click(sender As Object, e As EventArgs) Handles btnCerca2.Click
        Try
            Dim controllo As SearchControlBase = CType(Assembly.Load(_asmRicerca).CreateInstance(_typeRicerca), SearchControlBase)
            Using Form As New SearchAndEdit.FormSearchAndSelect("Ricerca elemento", controllo)
                If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' No reload happens here, so an id the dialog returns must already be in the
                    ' loaded table, or SetID leaves the control empty.
                    SetID(Form.IDElemento)
                    RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
            End Using
        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante la ricerca di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try
    End Sub

#End Region

#Region " Overrides "

    Protected Overrides Sub OnLoad(e As EventArgs)

        MyBase.OnLoad(e)

        ' Inside the designer no configuration exists yet, so checking and loading are skipped.
        If DesignMode = True Then Return

        ' Throws from OnLoad on missing configuration; the exception is not caught, unlike every
        ' loading path.
        ControllaCoerenzaCampi()

        ' Skips the load if SetID or SetRicerca already filled the table before the control
        ' loaded.
        If _dataSource Is Nothing Then FillLookup(False)

    End Sub

#End Region

#Region " Metodi "

    Public Sub ShowMessageFailSearch(value As String)
        Dim msg As String = String.Format(LogicalLookup.MSG_VALORE_NON_TROVATO, value)
        MessageBox.Show(owner:=FindForm, text:=msg)
    End Sub

    Public Sub ShowMessageFailEdit(value As String)
        Dim msg As String = String.Format(MSG_VALORE_EDIT_NON_TROVATO, value)
        MessageBox.Show(owner:=FindForm, text:=msg)
    End Sub

#Region " Operazioni sul datasource "

    Private Sub ControllaCoerenzaCampi()

        If String.IsNullOrEmpty(_campoIdentity) Then
            Throw New ArgumentNullException("CampoID")
        End If

        If String.IsNullOrEmpty(_campoRicerca) Then
            Throw New ArgumentNullException("CampoRicerca")
        End If

        ' Reads the button Visible flags, so hiding a button through AbilitaRicerca,
        ' AbilitaAggiunta or AbilitaModifica before loading removes the matching requirement.
        If AbilitaRicerca AndAlso (String.IsNullOrEmpty(_asmRicerca) OrElse String.IsNullOrEmpty(_typeRicerca)) Then
            Throw New ArgumentNullException("SetAssemblyRicerca", "Gli assembly per la ricerca sono obbligatori se si vuole abilitare la funzione di ricerca.")
        End If

        If (AbilitaAggiunta OrElse AbilitaModifica) AndAlso (String.IsNullOrEmpty(_asmModifica) OrElse String.IsNullOrEmpty(_typeModifica)) Then
            Throw New ArgumentNullException("SetAssemblyModifica", "Gli assembly per la modifica sono obbligatori se si vuole abilitare la funzione di aggiunta e/o modifica.")
        End If

    End Sub

    ''' <summary>
    ''' The data always comes from the search type, so _asmRicerca and _typeRicerca must be set even
    ''' when the search button is hidden. Any failure is only traced, and _dataSource keeps its
    ''' previous value.
    ''' </summary>
    Private Sub FillLookup(forza As Boolean)

        Try
            ' Carica la sorgente dati del controllo.
            Using ctrlPaziente As SearchControlBase = CType(Assembly.Load(_asmRicerca).CreateInstance(_typeRicerca), SearchControlBase)
                ' forza is passed through unchanged: RefreshDB and the add and edit handlers pass
                ' True, while OnLoad, SetID and SetRicerca pass False.
                _dataSource = ctrlPaziente.RicercaLookup(forza)
            End Using


            ' Fills the editor of the current mode from the table just read.
            FillLookup()

        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il FillLookup di LogicalLookup: {1}", System.DateTime.Now, ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Overridable so that derived controls can present _dataSource differently; with no table
    ''' loaded the loop throws and the error is only traced.
    ''' </summary>
    Protected Overridable Sub FillLookup()
        Try
            'Carica la sorgente dati del controllo.
            Select Case _modalita
                Case Modalità.Lista
                    txtRicerca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    txtRicerca.AutoCompleteSource = AutoCompleteSource.CustomSource

                    ' A new collection replaces the suggestions, so rows removed by a reload stop
                    ' being suggested.
                    Dim strs As New AutoCompleteStringCollection()
                    For Each r As DataRow In _dataSource.Rows
                        strs.Add(r(_campoRicerca))
                    Next

                    txtRicerca.AutoCompleteCustomSource = strs

                Case Modalità.Griglia
                    ' The Tag guard brackets the DataSource assignment; clearing it afterwards
                    ' lets user selections reach cmbRicerca_SelectedValueChanged again.
                    cmbRicerca.Tag = "A"
                    cmbRicerca.DataSource = _dataSource
                    cmbRicerca.Tag = ""
            End Select

        Catch ex As Exception
            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il FillLookup di LogicalLookup: {1}", DateTime.Now, ex.Message))
        End Try

    End Sub

    Private Sub SetID(id As Int32)
        ' Reset comes before any check, so a negative id or a failed lookup always leaves the
        ' control empty.
        _id = -1
        _ricerca = Nothing
        txtRicerca.Text = ""
        cmbRicerca.SelectedValue = -1

        If id < 0 Then Return
        Try
            If _dataSource Is Nothing Then
                FillLookup(False)
            End If


            ' Exactly one row must carry the id. For example, SetID(5) with a row Id=5 and Descr
            ' "Alfa" gives _id 5, the text "Alfa" and combo value 5.
            Dim risultato As DataRow() = _dataSource.Select(String.Format("{0} = {1}", _campoIdentity, id))

            If (risultato.Length = 1) Then
                _id = id
                _ricerca = risultato(0)(_campoRicerca)
                txtRicerca.Text = _ricerca.ToString
                ' In grid mode, assigning SelectedValue can fire cmbRicerca_SelectedValueChanged,
                ' which recomputes _ricerca and _id from the combo.
                cmbRicerca.SelectedValue = _id
            End If


        Catch ex As Exception

            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il SetID di LogicalLookup: {1}", DateTime.Now, ex.Message))

        End Try
    End Sub

    Public Sub SetRicerca(text As Object)
        _id = -1
        _ricerca = Nothing
        txtRicerca.Text = ""
        cmbRicerca.SelectedValue = -1

        ' text is converted to String for the check, so Nothing or an empty value leaves the
        ' control cleared.
        If String.IsNullOrEmpty(text) Then Return
        Try
            If _dataSource Is Nothing Then
                FillLookup(False)
            End If

            Dim risultato As DataRow() = _dataSource.Select(String.Format("{0} = '{1}'", _campoRicerca, text.ToString.Replace("'", "''")))

            If (risultato.Length = 1) Then
                _id = risultato(0)(_campoIdentity)
                _ricerca = text.ToString
                txtRicerca.Text = _ricerca
                cmbRicerca.SelectedValue = _id
            Else
                _id = -1
                _ricerca = text.ToString
                txtRicerca.Text = _ricerca
                cmbRicerca.Text = _ricerca
            End If


        Catch ex As Exception

            Trace.WriteLine(String.Format("[{0}] Errore non gestito durante il SetRicerca di LogicalLookup: {1}", DateTime.Now, ex.Message))

        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "IRequired"

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Indica l'obbligatorietà del controllo, solo in modalità lista.")> _
    Public Property IsRequired As Boolean Implements IRequired.IsRequired
        Get
            Return _isRequired
        End Get
        Set(value As Boolean)
            _isRequired = value
            txtRicerca.IsRequired = value
        End Set
    End Property


    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)>
    <System.ComponentModel.Description("Ritorna un valore che specifica se il controllo è valido.")> _
    Public ReadOnly Property IsValid As Boolean Implements IRequired.IsValid
        Get
            Dim result As Boolean
            ' Modes 2 and 3 take neither branch and return False.
            If _modalita = Modalità.Lista Then
                result = txtRicerca.IsValid
            ElseIf _modalita = Modalità.Griglia Then
                ' When the control is not required, grid mode is always valid; when it is
                ' required, a value other than Nothing and -1 must be selected.
                result = CBool(IIf(_isRequired, cmbRicerca.SelectedValue IsNot Nothing AndAlso cmbRicerca.SelectedValue <> -1, True))
            End If
            Return result
        End Get
    End Property

#End Region

#Region "Sola lettura"

    <System.ComponentModel.Category("Comportamento")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Indica se il controllo è in sola lettura.")> _
    Public Property IsReadOnly As Boolean Implements IRequired.IsReadOnly
        Get
            Return _readOnly
        End Get
        Set(value As Boolean)
            _readOnly = value
            cmbRicerca.Enabled = Not value
            txtRicerca.IsReadOnly = value
            btnAggiungi2.Enabled = Not value
            btnCerca2.Enabled = Not value
            btnModifica2.Enabled = Not value

            ' When the control becomes editable again, the editor of the inactive mode is kept
            ' locked, so only the visible one accepts input.
            If value = False Then
                If _modalita = Modalità.Lista Then cmbRicerca.Enabled = False
                If _modalita = Modalità.Griglia Then txtRicerca.IsReadOnly = True
            End If

        End Set
    End Property

    Public Sub SetColor() Implements IRequired.SetColor
        ' Colouring applies only to the text box, so grid mode ignores it.
        If _modalita = Modalità.Lista Then
            txtRicerca.SetColor()
        End If
    End Sub

    Public Sub ResetColor()
        If _modalita = Modalità.Lista Then
            txtRicerca.ResetColor()
        End If
    End Sub

#End Region

    Private Sub LogicalLookup_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        On Error Resume Next

        ' Widens the drop-down list by 100 pixels beyond the combo whenever the list is narrower
        ' than the combo, so grid columns have room. Errors during resizing are ignored.
        If cmbRicerca.DropDownWidth < cmbRicerca.Width Then
            cmbRicerca.DropDownWidth = cmbRicerca.Width + 100
        End If
        cmbRicerca.IntegralHeight = True
    End Sub
End Class

End Namespace
