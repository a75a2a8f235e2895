Namespace SearchAndEdit
Public Class FormSearchAndEdit
    Inherits LogicalForm

#Region "Proprietà"
    Private verdolino As Color = Color.FromArgb(27, 163, 33)
    Private grigiolino As Color = Color.FromArgb(109, 109, 109)
    Private nerolino As Color = Color.FromArgb(53, 53, 53)

    Private WithEvents _searchEdit As UcSearchAndEdit

    Public Enum TabFromSE
        Archivio
        Cloud
    End Enum
#End Region

#Region "Metodi"
    Private Sub init()
        Me.BackColor = Color.FromArgb(210, 210, 210)
        PanelCerca.BackColor = Color.FromArgb(210, 210, 210)
        TableLayoutPanel1.BackColor = Color.FromArgb(238, 238, 238)
        PanelMain.BackColor = Color.White

        ' These replace the Lime placeholder colour set in the designer, so init must run after
        ' InitializeComponent.
        pnlTabAnagrafiche.BackColor = verdolino
        pnlTabComuni.BackColor = verdolino
        pnlTabAltro.BackColor = verdolino

        btnNuovo.BackColor = Color.White

        btnAnagrafiche.BackColor = Color.White
        btnAnagrafiche.TextColor = nerolino

        btnComuni.BackColor = Color.White
        btnComuni.TextColor = nerolino

        btnAltro.BackColor = Color.White
        btnAltro.TextColor = nerolino

    End Sub

    Private Sub impostaTabs(ByVal titolo As String)
        btnAnagrafiche.Visible = False
        btnComuni.Visible = False
        btnAltro.Visible = False
        pnlTabAnagrafiche.Visible = False
        pnlTabComuni.Visible = False
        pnlTabAltro.Visible = False
        ' Matching is a case-insensitive substring test, checked in this order. A title containing
        ' both words shows only Anagrafiche, and any other title shows Altro, so exactly one side
        ' tab is ever visible.
        If titolo.ToLower.Contains("anagrafiche") Then
            btnAnagrafiche.Visible = True
            pnlTabAnagrafiche.Visible = True
        ElseIf titolo.ToLower.Contains("comuni") Then
            btnComuni.Visible = True
            pnlTabComuni.Visible = True
        Else
            btnAltro.Visible = True
            pnlTabAltro.Visible = True
        End If

    End Sub

    Protected Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        init()
    End Sub

    Public Sub New(ByVal Titolo As String, ByRef SearchAndEdit As UcSearchAndEdit)
        Me.New()
        If Me.DesignMode Then Exit Sub
        Me.Text = Titolo
        AddSearchAndEdit(SearchAndEdit)
        impostaTabs(Titolo)
    End Sub

    ''' <summary>
    ''' Costruttore che crea in automatico UcSearchAndEdit dal Control di ricerca e quello di modifica e li aggiunge al form.
    ''' </summary>
    ''' <param name="Titolo">Titolo della finestra</param>
    ''' <param name="Search">Control di ricerca</param>
    ''' <param name="Edit">Control di modifica</param>
    ''' <param name="Simple">Se vero, non visualizza la search (stile vecchio).</param>
    ''' <summary>Shows an archive (its search list and its editor) in a dialog.</summary>
    Public Shared Function MostraInForm(ByVal Search As SearchControlBase, ByVal Edit As EditControlBase, ByVal Titolo As String) As DialogResult
        Using f As New FormSearchAndEdit(Titolo, Search, Edit)
            Return f.ShowDialog()
        End Using
    End Function

    Public Sub New(ByVal Titolo As String, ByVal Search As SearchControlBase, ByVal Edit As EditControlBase, Optional ByVal Simple As Boolean = False)
        Me.New()
        If Me.DesignMode Then Exit Sub
        Me.Text = Titolo
        If Simple Then
            AddSearchAndEditSimple(New UcSearchAndEdit(Search, Edit))
        Else
            AddSearchAndEdit(New UcSearchAndEdit(Search, Edit))
        End If

        impostaTabs(Titolo)

    End Sub


    'Da sovrascrivere in caso di chiamata dal Designer
    Protected Overridable Sub AddSearchAndEdit(ByRef SearchAndEdit As UcSearchAndEdit)

        ' Assigning the WithEvents field is what hooks the KeyDownShortcut, RichiestaShowCloud and
        ' cambiataModalità handlers, so the control must go through this field.
        _searchEdit = SearchAndEdit
        TabPageArchivio.Controls.Add(_searchEdit)
        _searchEdit.Dock = DockStyle.Fill

    End Sub

    'Da sovrascrivere in caso di chiamata dal Designer
    Protected Overridable Sub AddSearchAndEditSimple(ByRef SearchAndEdit As UcSearchAndEdit)

        _searchEdit = SearchAndEdit
        Me.PanelMain.Controls.Add(_searchEdit)
        _searchEdit.Dock = DockStyle.Fill

        ' In simple mode the control sits in PanelMain and the tab control is hidden, so the Cloud
        ' tab cannot be reached even if it is set.
        Me.TabControlMain.Visible = False

    End Sub

    Private Sub KeyDownShortcutControlli(ByVal e As System.Windows.Forms.KeyEventArgs) Handles _searchEdit.KeyDownShortcut
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Protected Sub RichiestaShowCloudControlli() Handles _searchEdit.RichiestaShowCloud
        ' Index 1 is TabPageCloud, the second page added in the designer. The switch happens only
        ' when a cloud control exists and its tab is visible.
        If Not _cloudControl Is Nothing AndAlso CloudVisible Then Me.TabControlMain.SelectedIndex = 1
    End Sub

    Protected Overridable Sub FormSearchAndEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Escape reaches this too, so an edit that reports it cannot close keeps the window open.
        e.Cancel = Not _searchEdit.CanClose
    End Sub

    Protected Overridable Sub FormSearchAndEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not _cloudControl Is Nothing Then
            ' Only a cloud control set before Load is passed on to the search-and-edit control.
            _searchEdit.SetCloudControl(_cloudControl)
        End If
    End Sub

    Protected Overridable Sub TabControlMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlMain.SelectedIndexChanged
        ' Indexes follow the designer page order: 0 is Archivio and 1 is Cloud.
        If Me.TabControlMain.SelectedIndex = 0 Then
            _searchEdit.TabChanged(TabFromSE.Archivio)
        ElseIf Me.TabControlMain.SelectedIndex = 1 Then
            _searchEdit.TabChanged(TabFromSE.Cloud)
        End If
    End Sub

#End Region

#Region "Proprietà Control Cloud"
    ''' <summary>
    ''' This stays Nothing until SetControlloCloud is called.
    ''' </summary>
    Protected WithEvents _cloudControl As UserControl = Nothing

    ''' <summary>
    ''' Rende visibile o invisibile la tab del Cloud.
    ''' </summary>
    Public Property CloudVisible() As Boolean
        Get
            Return TabPageCloud.TabVisible
        End Get
        Set(ByVal value As Boolean)
            TabPageCloud.TabVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Viene settato il controllo che andrà a gestire gli allegati/cloud della scheda.
    ''' </summary>
    Public Sub SetControlloCloud(ByRef cloud As UserControl)
        _cloudControl = cloud
        TabPageCloud.Controls.Add(_cloudControl)
        _cloudControl.Dock = DockStyle.Fill
    End Sub
#End Region

#Region "Proprietà txtRicerca"

    Private Sub txtRicerca_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRicerca.TextChanged
        On Error Resume Next
        _searchEdit.settaRicerca(sender.text)

    End Sub

    Private Sub frmGeneratoriNew_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'nuovo
        Dim posizione_X As Integer = PanelMain.Width + PanelScelta.Width + Me.Padding.Left - btnNuovo.Width - 33
        Dim posizione_Y As Integer = PanelMain.Top + 16
        btnNuovo.Location = New Point(posizione_X, posizione_Y)

        '< indietro
        posizione_X = PanelScelta.Left + PanelScelta.Width + 20
        btnIndietro.Location = New Point(posizione_X, posizione_Y)

        '< salva
        posizione_X = PanelScelta.Left + PanelScelta.Width + 20 + btnIndietro.Width + 10
        btnSalva.Location = New Point(posizione_X, posizione_Y)


    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        _searchEdit.nuovo()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        _searchEdit.indietro()
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        _searchEdit.salva()
    End Sub

    Private Sub cambiataModalità(modalità) Handles _searchEdit.cambiataModalità
        ' Mode 0 shows only Nuovo. Any other mode shows Indietro and Salva instead.
        If modalità = 0 Then
            btnNuovo.Visible = True
            btnIndietro.Visible = False
            btnSalva.Visible = False
        Else
            btnNuovo.Visible = False
            btnIndietro.Visible = True
            btnSalva.Visible = True
        End If
    End Sub

#End Region


End Class
End Namespace
