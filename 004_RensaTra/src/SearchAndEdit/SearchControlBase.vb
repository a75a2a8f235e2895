' A base for search-list user controls: a toolbar with a search box, a sort-order combo and
' favourites and graphic-mode buttons sits above a split container whose second panel holds a
' detail view. Every user action (Enter, the search box's custom button, F5, the favourites
' button, a new order) ends in Reload. Reload gathers the trimmed text, the favourites toggle and
' the order index and passes them to the overridable Ricerca that derived lists implement. Events
' tell the host about double clicks, button enable requests, cloud requests and unhandled keys,
' and MostraInForm shows an instance in a modal picking dialog.
Imports System.Windows.Forms
Imports RensaTra.HelperUserControl
Imports RensaTra.SearchAndEdit

Namespace SearchAndEdit
Public Class SearchControlBase

    ''' <summary>
    ''' Assigned only through SetCloudControl; WithEvents lets derived classes handle its events
    ''' with Handles clauses.
    ''' </summary>
    Protected WithEvents _cloudControl As UserControl = Nothing
    Public AbilitaContextMenu As Boolean = False

    Protected Sub New()
        InitializeComponent()
        ' InitToolBar is skipped in the designer so the derived AggiungiBottoniRicerca and the
        ' resource lookups run only at run time. Because it is called from this constructor, an
        ' override of AggiungiBottoniRicerca runs before the derived class's own field
        ' initializers and constructor body.
        If Not Me.DesignMode Then InitToolBar()

    End Sub
    Public Property TrovaVisible() As Boolean
        Get
            Return ContainerTrova.Visible
        End Get
        Set(ByVal value As Boolean)
            ContainerTrova.Visible = value
        End Set
    End Property
    Public Property OrdinaVisible() As Boolean
        Get
            Return ContainerOrdine.Visible
        End Get
        Set(ByVal value As Boolean)
            ContainerOrdine.Visible = value
        End Set
    End Property
    Public Property PreferitiVisible() As Boolean
        Get
            Return btnPreferito.Visible
        End Get
        Set(ByVal value As Boolean)
            btnPreferito.Visible = value
        End Set
    End Property
    Public Property GraficaVisible() As Boolean
        Get
            Return btnGrafica.Visible
        End Get
        Set(ByVal value As Boolean)
            btnGrafica.Visible = value
        End Set
    End Property
    Public Property PreferitoEnabled() As Boolean
        Get
            Return btnPreferito.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPreferito.Enabled = value
        End Set
    End Property
    Public Property GraficaEnabled() As Boolean
        Get
            Return btnGrafica.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnGrafica.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Inverse of Panel2Collapsed; unlike Show/HidePannelloDettaglio, this setter does not call
    ''' ResizePannelloRicerca.
    ''' </summary>
    Public Property DettaglioVisible() As Boolean
        Get
            Return Not SplitContainer.Panel2Collapsed
        End Get
        Set(ByVal value As Boolean)
            SplitContainer.Panel2Collapsed = Not value
        End Set
    End Property

    Public Property DettaglioOrientation() As Orientation
        Get
            Return SplitContainer.Orientation
        End Get
        Set(ByVal value As Orientation)
            SplitContainer.Orientation = value
        End Set
    End Property
    Public Event ElementoDoubleClick(ByVal idElemento As Integer)
    ''' <summary>
    ''' The ID comes from the derived GetIDElementoSelezionato, so with the base implementation
    ''' listeners receive -1.
    ''' </summary>
    Protected Sub RaiseEleElementoDoubleClick()
        RaiseEvent ElementoDoubleClick(GetIDElementoSelezionato())

    End Sub
    Public Event RichiestaAbilitazioneBottoni(bottone As UcSearchAndEdit.BottoniToolbar, enable As Boolean)
    Protected Sub RaiseRichiestaAbilitazioneBottoni(bottone As UcSearchAndEdit.BottoniToolbar, enable As Boolean)
        RaiseEvent RichiestaAbilitazioneBottoni(bottone, enable)
    End Sub
    Public Event RichiestaShowCloud()
    Protected Sub RaiseRichiestaShowCloud()
        RaiseEvent RichiestaShowCloud()
    End Sub
    Public Event KeyDownShortcut(e As KeyEventArgs)
    Protected Sub RaiseKeyDownShortcut(e As KeyEventArgs)
        RaiseEvent KeyDownShortcut(e)
    End Sub
    ''' <summary>
    ''' Hooks run in the order InitPannelloRicerca, Init_Controllo, InitComboOrdine. Clearing the
    ''' combo leaves SelectedIndex at -1, so setting it to 0 fires SelectedIndexChanged, which calls
    ''' Reload. Either branch therefore starts exactly one first search.
    ''' </summary>
    Private Sub SearchControlBase_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        InitPannelloRicerca()
        Init_Controllo()
        ComboOrdine.Items.Clear()
        InitComboOrdine(ComboOrdine.Items)
        If ComboOrdine.Items.Count() > 0 Then
            ComboOrdine.SelectedIndex = 0
        Else
            Reload()
        End If
    End Sub
    ''' <summary>
    ''' Returns early while the search box has focus, so typing F, P or pressing F5 there edits text
    ''' instead of firing shortcuts. F5, F and P are never forwarded through KeyDownShortcut, even
    ''' when their conditions fail. F needs Ctrl, but P alone triggers favourites.
    ''' </summary>
    Private Sub SearchControlBase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If TextBoxRicerca.Focused Then
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.F5
                If ContainerTrova.Visible AndAlso TextBoxRicerca.Enabled Then
                    TextBoxRicerca.Clear()
                    Reload()
                End If
            Case Keys.F
                If ContainerTrova.Visible AndAlso TextBoxRicerca.Enabled Then
                    If e.Control Then
                        TextBoxRicerca.Focus()
                    End If
                End If
            Case Keys.P
                If btnPreferito.Visible AndAlso btnPreferito.Enabled Then
                    ' Clicking from code goes through btnToolBar_Click, which reloads with the
                    ' current Checked state of the favourites button.
                    btnPreferito.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                End If
            Case Else
                RaiseEvent KeyDownShortcut(e)
        End Select

    End Sub
#Region "Bottoni Toolbar ricerca"


    Private Sub TextBoxRicerca_ButtonCustomClick(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxRicerca.ButtonCustomClick
        TextBoxRicerca.Clear()
        Reload()
    End Sub
    Private Sub TextBoxRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxRicerca.KeyDown
        If e.KeyCode = Keys.Enter Then
            Reload()
        End If
    End Sub
    ''' <summary>
    ''' Dispatch compares the sender's Name with each button's Name, so the two buttons must keep
    ''' distinct names.
    ''' </summary>
    Private Sub btnToolBar_Click(sender As Object, e As EventArgs) Handles btnGrafica.Click, btnPreferito.Click
        Dim btn As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Name
        Select Case btn
            Case btnPreferito.Name
                Reload()
            Case btnGrafica.Name
                CambiaModalitaVisualizzazione(btnGrafica.Checked)
        End Select
    End Sub
    Private Sub ComboOrdine_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboOrdine.SelectedIndexChanged
        Reload()
    End Sub
#End Region
#Region "metodi da implementare"
    ''' <summary>
    ''' Derived lists return which toolbar buttons to show; the base returns an empty dictionary.
    ''' </summary>
    Public Overridable Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Return New Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)()
    End Function
    ''' <summary>
    ''' gestito = False tells the caller the command was not handled here.
    ''' </summary>
    Public Overridable Sub EseguiComando(bottone As UcSearchAndEdit.BottoniToolbar, ByRef gestito As Boolean)
        gestito = False
    End Sub
    ''' <summary>
    ''' Receives the trimmed search text, the favourites toggle and an order index that is -1 when
    ''' the order container is hidden or nothing is selected.
    ''' </summary>
    Protected Overridable Sub Ricerca(Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
    End Sub
    Public Overridable Function RicercaLookup(Optional forza As Boolean = True) As DataTable
        Return New DataTable
    End Function
    ''' <summary>
    ''' -1 means no selection; GetElementoSelezionato and MostraInForm treat any value of 0 or less
    ''' as no selection.
    ''' </summary>
    Public Overridable Function GetIDElementoSelezionato() As Integer
        Return -1
    End Function
    Public Overridable Function GetDataRowElementoSelezionato() As DataRow
        Return Nothing
    End Function
    Protected Overridable Sub InitPannelloRicerca()
    End Sub
    ''' <summary>Runs once when the control loads, after the list is built and before the first search.</summary>
    Protected Overridable Sub Init_Controllo()
    End Sub
    Protected Overridable Sub AggiungiBottoniRicerca(ByRef barItems As DevComponents.DotNetBar.SubItemsCollection)
    End Sub
    Public Overridable Sub Elimina()
    End Sub
    Public Overridable Sub Condividi()
    End Sub
    Public Overridable Sub Importa()
    End Sub
    Public Overridable Sub AggiornaMAC()
    End Sub
    Public Overridable Sub EsportaXML()
    End Sub

    Public Overridable Sub MostraDatiStudio()
    End Sub
    Public Overridable Sub InviaMail()
    End Sub
    Public Overridable Sub Chiama()
    End Sub
    Public Overridable Sub Stampa()
    End Sub

    Protected Overridable Sub ResizePannelloRicerca(dettaglioVisibile As Boolean)
    End Sub
    Protected Overridable Sub InitComboOrdine(comboItemsCollection As System.Windows.Forms.ComboBox.ObjectCollection)
    End Sub
    Protected Overridable Sub CambiaModalitaVisualizzazione(grafica As Boolean)
    End Sub
    Public Overridable Sub SetContextMenu(ByRef menu As System.Windows.Forms.ContextMenuStrip)
    End Sub
    Public Overridable Sub SetCloudControl(ByRef cloud As System.Windows.Forms.UserControl)
        _cloudControl = cloud
    End Sub
    Public Overridable Sub TabCloudSelected()
    End Sub
#End Region
    ''' <summary>
    ''' Only sets the text and does not search. settaRicerca sets the text and reloads.
    ''' </summary>
    ''' <summary>
    ''' The archive items (a LOGICAL_Archivio DBItemCollection) the list shows, when the derived list sets it;
    ''' GetElementoSelezionato finds the selected one in it by ID.
    ''' </summary>
    Protected DBItems As Object

    ''' <summary>
    ''' Returns Nothing without a collection or a positive ID; otherwise Find is a late-bound call
    ''' on DBItems, resolved at run time, so its object must expose a Find that accepts the ID.
    ''' </summary>
    Public Function GetElementoSelezionato() As Object
        Dim id = GetIDElementoSelezionato()
        If DBItems Is Nothing OrElse id <= 0 Then Return Nothing
        Return DBItems.Find(id)
    End Function

    ''' <summary>
    ''' Shows the list alone in a dialog to pick an element: OK (or a double click) with an element selected
    ''' closes it with OK.
    ''' </summary>
    Public Shared Function MostraInForm(ByVal ctr As SearchControlBase, ByVal titolo As String) As DialogResult
        ' The client area is the control's size plus the 34-pixel button bar; a 400x300 control
        ' gives a 400x334 client area.
        Using f As New Form With {.Text = titolo, .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False,
                                  .MinimizeBox = False, .MaximizeBox = False}
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
            Dim ok As New Button With {.Text = "OK"}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            pnl.Controls.Add(annulla)
            ' The panel flows right to left, so Annulla, added first, sits at the right edge with
            ' OK to its left.
            pnl.Controls.Add(ok)
            f.CancelButton = annulla
            f.ClientSize = New Size(ctr.Width, ctr.Height + pnl.Height)
            ctr.Dock = DockStyle.Fill
            f.Controls.Add(ctr)
            f.Controls.Add(pnl)
            ' OK and a double click close the form only when an element is selected; otherwise the
            ' dialog stays open. Setting DialogResult on a modal form closes it.
            Dim conferma = Sub()
                               If ctr.GetIDElementoSelezionato() > 0 Then f.DialogResult = DialogResult.OK
                           End Sub
            AddHandler ok.Click, Sub() conferma()
            Dim doppioClick As ElementoDoubleClickEventHandler = Sub(id) conferma()
            AddHandler ctr.ElementoDoubleClick, doppioClick
            MostraInForm = f.ShowDialog()
            ' The handler and the control are detached before the Using block disposes the form,
            ' so disposing the form does not dispose ctr and the caller can still read its
            ' selection. ctr keeps Dock = Fill afterward.
            RemoveHandler ctr.ElementoDoubleClick, doppioClick
            f.Controls.Remove(ctr)
        End Using
    End Function

    ''' <summary>
    ''' Sets the text without reloading; settaRicerca sets it and reloads.
    ''' </summary>
    Public Sub SetTextRicerca(testo As String)
        TextBoxRicerca.Text = testo
    End Sub
    Public Sub SetOrdinamento(valore As Int32)
        ' Fires SelectedIndexChanged, and with it Reload, only when the index actually changes.
        ComboOrdine.SelectedIndex = valore
    End Sub
    Public Sub ToolBarVisibile(visibile As Boolean)
        pnlToolbar.Visible = visibile
    End Sub
    Public Sub SettaPulsantePreferito(preferito As Boolean)
        btnPreferito.Checked = preferito
    End Sub
    ''' <summary>
    ''' Shared entry point for every search: the text is trimmed and favourites and order are read
    ''' from the toolbar at call time.
    ''' </summary>
    Public Overridable Sub Reload()
        Ricerca(TextBoxRicerca.Text.Trim(), btnPreferito.Checked, GetOrdineIndex())
    End Sub

    Private Sub InitToolBar()
        AggiungiBottoniRicerca(BarRicerca.Items)
        HelperDevComponent.InitRibbonBar(Me.BarRicerca)
        HelperDevComponent.SetToolTip(Me.btnPreferito, My.Resources.Resources.Visualizza_le_strutture_prefer0)
        HelperDevComponent.SetToolTip(Me.btnGrafica, My.Resources.Resources.Alterna_la_visualizzazione_gra0)
        TextBoxRicerca.BackColor = System.Drawing.Color.White
        ' Uses the third image of ImageList, so the list must hold at least three images.
        TextBoxRicerca.ButtonCustom.Image = Me.ImageList.Images(2)
        ComboOrdine.ComboBoxEx.BackColor = System.Drawing.Color.White
        ComboOrdine.ComboBoxEx.UseCustomBackColor = True
    End Sub

    ''' <summary>
    ''' -1 when the order container is hidden, so a hidden combo's selection is not passed to
    ''' Ricerca.
    ''' </summary>
    Private Function GetOrdineIndex() As Integer
        If Not Me.OrdinaVisible Then
            Return -1
        End If
        Return ComboOrdine.SelectedIndex
    End Function
    ''' <summary>
    ''' Expands the detail panel first, then lets the derived class resize the search panel for the
    ''' new layout.
    ''' </summary>
    Protected Sub ShowPannelloDettaglio()
        SplitContainer.Panel2Collapsed = False
        ResizePannelloRicerca(True)
    End Sub
    Protected Sub HidePannelloDettaglio()
        SplitContainer.Panel2Collapsed = True
        ResizePannelloRicerca(False)
    End Sub
    Public Sub settaRicerca(stringa As String)
        TextBoxRicerca.Text = stringa
        Reload()
    End Sub

    ''' <summary>
    ''' Same effect as ToolBarVisibile with the argument inverted.
    ''' </summary>
    Public Sub nascondiPannelloRicerca(nascondi As Boolean)
        pnlToolbar.Visible = Not nascondi
    End Sub

End Class
End Namespace
