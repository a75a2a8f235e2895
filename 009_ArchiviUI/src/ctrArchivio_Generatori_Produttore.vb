''' <summary>
''' A Windows Forms user control for editing a generator's producer data: brand, model, description,
''' fuel, operating mode, installation, service and fluid. The host fills the fuel and
''' operating-mode lists through write-only properties and can preset choices through the public
''' *Scelto fields. abilitaDisabilita then applies defaults and locks any combo whose value is
''' fixed. It is called after list loading, from New_Load, on text-box focus and on combo changes. A
''' Tag of "A" marks changes made in code so the shared change handler does not run again, and
''' user-committed service or mode changes are reported through ServizioCambiato and
''' FunzionamentoCambiato.
''' </summary>
Public Class ctrArchivio_Generatori_Produttore

  Public Event ServizioCambiato(ByVal sender As Object, ByVal e As System.EventArgs)
  Public Event FunzionamentoCambiato(ByVal sender As Object, ByVal e As System.EventArgs)

  Property Marca() As String
    Get
      Marca = txtMarca.Text
    End Get
    Set(ByVal value As String)
      txtMarca.Text = value
    End Set
  End Property

  Property Modello() As String
    Get
      Modello = txtModello.Text
    End Get
    Set(ByVal value As String)
      txtModello.Text = value
    End Set
  End Property

  Property Descrizione() As String
    Get
      Descrizione = txtDescrizione.Text
    End Get
    Set(ByVal value As String)
      txtDescrizione.Text = value
      ' The comparison ignores case, and the setter only ever renames Label5 toward the
      ' district-heating caption; setting a different description later does not change the label
      ' back.
      If value.ToLower = "teleriscaldamento" Then
        Label5.Text = "Gestore - Area territoriale"
      End If
    End Set
  End Property

  Property Combustibile() As String
    Get
      Combustibile = cmbCombustibile.Text
    End Get
    Set(ByVal value As String)
      cmbCombustibile.Text = value
    End Set
  End Property

  WriteOnly Property Combustibili() As List(Of String)
    Set(ByVal value As List(Of String))
      ' Items are appended to what the combo already holds, so the enable rules run again
      ' afterwards; a list with exactly one fuel gets it auto-selected.
      cmbCombustibile.Items.AddRange(value.ToArray)
      abilitaDisabilita()
    End Set
  End Property

  WriteOnly Property Funzionamenti() As List(Of String)
    Set(ByVal value As List(Of String))
      cmbFunzionamento.Items.AddRange(value.ToArray)
      abilitaDisabilita()
    End Set
  End Property

  Property Installazione() As Integer
    Get
      ' The getters of the index-based properties return -1 when nothing is selected.
      Installazione = cmbInstallazione.SelectedIndex
    End Get
    Set(ByVal value As Integer)
      cmbInstallazione.SelectedIndex = value
    End Set
  End Property

  Property Servizi() As Integer
    Get
      Servizi = cmbUtilizzo.SelectedIndex
    End Get
    Set(ByVal value As Integer)
      cmbUtilizzo.SelectedIndex = value
    End Set
  End Property

  Property Fluido() As Integer
    Get
      Fluido = cmbFluido.SelectedIndex
    End Get
    Set(ByVal value As Integer)
      cmbFluido.SelectedIndex = value
    End Set
  End Property

  Property FluidoVisibile() As Boolean
    Get
      FluidoVisibile = cmbFluido.Visible
    End Get
    Set(ByVal value As Boolean)
      cmbFluido.Visible = value
      lblFluido.Visible = value
    End Set
  End Property

  Property Funzionamento() As Integer
    Get
      Funzionamento = cmbFunzionamento.SelectedIndex
    End Get
    Set(ByVal value As Integer)
      cmbFunzionamento.SelectedIndex = value
    End Set
  End Property

  Public Shadows Sub initForm()
    ' Any error while attaching the autocompletion source is ignored, leaving a plain text box.
    On Error Resume Next

    Me.txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    Me.txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
    Me.txtMarca.AutoCompleteCustomSource = helperArchivi.AutoCompleta
  End Sub

  Public Sub New()

    ' La chiamata è richiesta da Progettazione Windows Form.
    InitializeComponent()
    initForm()
  End Sub

  Public Sub New_Load()

    abilitaDisabilita()
    setFocus()
  End Sub

  ''' <summary>
  ''' Returns True only if brand and model are both non-empty and free of forbidden characters.
  ''' Checks stop at the first failure, which shows a message and focuses the offending box; difetto
  ''' is concatenated into the forbidden-character message.
  ''' </summary>
  Public Function ControlliCampi() As Boolean
    On Error Resume Next

    ControlliCampi = False

    Dim difetto As String = ""

    If txtMarca.Text = "" Then
      MsgBox(My.Resources.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information, "TERMOLOG")
      txtMarca.Focus()
    ElseIf TERMOLOG.Strumenti.ControlliStringhe.EsistonoCaratteriVietati(txtMarca.Text, difetto) Then
      MsgBox(My.Resources.Resources.E_necessario_non_inserire_cara & difetto & My.Resources.Resources._nel_nome_del_generatore, MsgBoxStyle.Information, "TERMOLOG")
      txtMarca.Focus()
    ElseIf txtModello.Text = "" Then
      MsgBox(My.Resources.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information, "TERMOLOG")
      txtModello.Focus()
    ElseIf TERMOLOG.Strumenti.ControlliStringhe.EsistonoCaratteriVietati(txtModello.Text, difetto) Then
      MsgBox(My.Resources.Resources.E_necessario_non_inserire_cara & difetto & My.Resources.Resources._nel_nome_del_generatore, MsgBoxStyle.Information, "TERMOLOG")
      txtModello.Focus()
    Else
      ControlliCampi = True
    End If
  End Function

#Region "Dichiarazioni"
  ''' <summary>
  ''' For each of these, -1 means no preset; any other value is forced as the combo's index and
  ''' disables that combo.
  ''' </summary>
  Public ServizioScelto As Integer = -1
  Public FluidoScelto As Integer = -1
  Public InstallazioneScelta As Integer = -1
  Public FunzionamentoScelto As Integer = -1
  Dim pPref As Boolean = True
#End Region

  Private Sub abilitaDisabilita()
    Dim pFluidoSelezionatoDefault As Integer = -1

    On Error Resume Next

    Dim abilitato As Boolean = True

    ' Service index 1 or 2 defaults the fluid to index 0 and locks it; index 0 or any other index
    ' leaves the fluid free. Example: service 2 with FluidoScelto -1 gives fluid 0, disabled; with
    ' FluidoScelto 3 the preset overrides it to 3, still disabled.
    Select Case cmbUtilizzo.SelectedIndex
      Case 0
      Case 1, 2
        pFluidoSelezionatoDefault = 0
        abilitato = False
    End Select

    ' Tag "A" makes the shared SelectedIndexChanged handler return early, so setting the index
    ' here does not re-enter this method; clearing it lets later user changes run it again.
    cmbFluido.Tag = "A"
    If pFluidoSelezionatoDefault <> -1 Then
      cmbFluido.SelectedIndex = pFluidoSelezionatoDefault
    End If
    If FluidoScelto <> -1 Then
      cmbFluido.SelectedIndex = FluidoScelto
    End If
    cmbFluido.Enabled = abilitato And FluidoScelto = -1
    cmbFluido.Tag = ""

    cmbCombustibile.Tag = "A"
    If cmbCombustibile.Items.Count = 1 Then
      cmbCombustibile.SelectedIndex = 0
    End If
    ' The fuel combo is enabled only with two or more items; with zero or one it is disabled.
    cmbCombustibile.Enabled = cmbCombustibile.Items.Count > 1
    cmbCombustibile.Tag = ""

    If ServizioScelto <> -1 Then
      cmbUtilizzo.Tag = "A"
      cmbUtilizzo.SelectedIndex = ServizioScelto
      cmbUtilizzo.Tag = ""
    End If
    ' Service stays editable only when there is a real choice (more than one item) and no preset.
    cmbUtilizzo.Enabled = cmbUtilizzo.Items.Count > 1 AndAlso ServizioScelto = -1

    If InstallazioneScelta <> -1 Then
      cmbInstallazione.Tag = "A"
      cmbInstallazione.SelectedIndex = InstallazioneScelta
      cmbInstallazione.Tag = ""
    End If
    cmbInstallazione.Enabled = InstallazioneScelta = -1

    If FunzionamentoScelto <> -1 Then
      cmbFunzionamento.Tag = "A"
      cmbFunzionamento.SelectedIndex = FunzionamentoScelto
      cmbFunzionamento.Tag = ""
    End If
    ' The operating-mode combo is not in the shared change handler, so its Tag only matters for
    ' consistency; it is enabled when at least one mode exists and none is preset.
    cmbFunzionamento.Enabled = cmbFunzionamento.Items.Count > 0 AndAlso FunzionamentoScelto = -1


  End Sub

  ''' <summary>
  ''' The three cooling services are appended after whatever items the combo already has, so their
  ''' indices depend on that existing list.
  ''' </summary>
  Public Sub AggiungiServiziConRaffrescamento()
    cmbUtilizzo.Items.Add("Solo Raffrescamento")
    cmbUtilizzo.Items.Add("Riscaldamento e Raffrescamento")
    cmbUtilizzo.Items.Add("Riscaldamento, ACS e Raffrescamento")
  End Sub

  Public Sub setFocus()
    txtMarca.Focus()
  End Sub

  Private Sub cmbUtilizzo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUtilizzo.SelectedIndexChanged, cmbCombustibile.SelectedIndexChanged, cmbFluido.SelectedIndexChanged, cmbInstallazione.SelectedIndexChanged
    On Error Resume Next

    ' A non-empty Tag means the change was made by abilitaDisabilita itself.
    If sender.tag <> "" Then Exit Sub

    abilitaDisabilita()

  End Sub

  ''' <summary>
  ''' SelectionChangeCommitted fires only on a user's choice, not when SelectedIndex is set in code,
  ''' so presets never raise ServizioCambiato.
  ''' </summary>
  Private Sub cmbUtilizzo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUtilizzo.SelectionChangeCommitted
    If sender Is cmbUtilizzo Then
      RaiseEvent ServizioCambiato(Me, e)
    End If
  End Sub

  Private Sub txtMarca_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarca.GotFocus, txtModello.GotFocus, txtDescrizione.GotFocus
    On Error Resume Next
    ' Entering any text box reapplies the enable and default rules.
    abilitaDisabilita()
    ToolTip1.Hide(sender) 'In questo modo non mi copre il campo successivo
  End Sub

  Private Sub txtMarca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarca.LostFocus, txtModello.LostFocus, txtDescrizione.LostFocus
    On Error Resume Next
    ToolTip1.Hide(sender) 'In questo modo non mi copre il campo successivo
  End Sub

  Public Sub Semplifica()
    ' Nasconde i comboboxes col tipo di combustibile e col tipo di fluido nei generatori
    On Error Resume Next

    ' The operating-mode label and combo are hidden as well; hidden combos still keep their
    ' values, readable through the properties.
    lblCombustibile.Visible = False
    lblFluido.Visible = False
    lblFunzionamento.Visible = False
    cmbCombustibile.Visible = False
    cmbFluido.Visible = False
    cmbFunzionamento.Visible = False
  End Sub

  Private Sub cmbFunzionamento_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunzionamento.SelectionChangeCommitted
    RaiseEvent FunzionamentoCambiato(Me, e)
  End Sub

  ''' <summary>
  ''' Defaults to True through pPref; the setter also repaints the star.
  ''' </summary>
  Property Preferito As Boolean
    Get
      Preferito = pPref
    End Get
    Set(value As Boolean)
      pPref = value
      ColorePreferito()
    End Set
  End Property

  Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
    ' Clicking toggles the favourite flag without raising any event, so the host must read
    ' Preferito.
    pPref = Not pPref
    ColorePreferito()
  End Sub

  Private Sub ColorePreferito()
    On Error Resume Next
    ' Gold marks a favourite, black a non-favourite.
    If pPref Then
      SymbolBox1.SymbolColor = Color.Gold

    Else
      SymbolBox1.SymbolColor = Color.Black
    End If
  End Sub
End Class
