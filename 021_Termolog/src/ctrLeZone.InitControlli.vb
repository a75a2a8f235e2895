' Builds the zone-tree panel. The constructor calls initForm to style the AdvTree, toolbar and
' sort combo. The building, unit, heated-zone and unheated-zone editors are created lazily by
' their InitControlli methods, once each, and are left hidden and docked in PanelPrincipale. The
' ZonaR property forces the heated-zone editor to exist before passing the zone object through it.
' Carica_Griglia first flushes pending open/closed zone states to the database, guarded by the
' shared pModificataAperturaChiusuraZone flag, and then reloads the tree. Every Sub except the
' constructor runs under On Error Resume Next, so a failing step is skipped and the method
' continues.
Imports TERMOLOG.Archivi.Edificio
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Ordinamento

Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

    Private ultimoNodoSelezionato As String = ""

    Private WithEvents CtrZONA1 As ctrZONA_2013
    Public WithEvents CtrUI1 As ctrUI
    Public WithEvents CtrEdificio1 As ctrEdificio
    Public WithEvents CtrZONENON1 As ctrZONENON

    Private pName_PrimaZona As String = ""
    Private pName_PrimoLocale As String = ""
    Private pName_PrimaZonaNON As String = ""
    ''' <summary>
    ''' Guid dell'unità mostrata a destra in scheda UI
    ''' </summary>
    ''' <remarks></remarks>
    Public GUID_UISelezionata As String = ""
    Public GUID_EdificioSelezionato As String = ""
    Public Id_Last_ZR_2013 As Integer = 0
    Public pStato As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_ZONA
    Public pStatoNuovo As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_ZONA

    Public Property ZonaR() As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
        Get
            ' Creating the zone editor on demand makes sure CtrZONA1 exists before LaZonaR is
            ' read. The setter below does the same before writing.
            InitControlli_Zona()
            Return CtrZONA1.LaZonaR
        End Get
        Set(ByVal value As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
            InitControlli_Zona()
            CtrZONA1.LaZonaR = value
        End Set
    End Property

    Public ReadOnly Property AdvTreeSort(ByVal ordinamento As E_TIPO_ORDINAMENTO) As System.Collections.IComparer
        Get
            ' The comparer is cached and rebuilt only when the requested ordering differs. Two
            ' calls with the same ordering return the same instance. A third call with another
            ' ordering replaces it.
            If nodeSorter Is Nothing OrElse nodeSorter.TipoOrdinamento <> ordinamento Then
                nodeSorter = New NodeSorter_Cell(ordinamento)
            End If

            Return nodeSorter
        End Get
    End Property

    Private ReadOnly Property Owner As frmTermolog
        Get
            ' ParentForm is implicitly converted to frmTermolog, so this control must be hosted on
            ' that form for Owner and CtrDispersioni1 to resolve.
            Return Me.ParentForm
        End Get
    End Property

    Private ReadOnly Property CtrDispersioni1 As ctrDispersioni
        Get
            Return Owner.CtrDispersioni1
        End Get
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.pEsci = True
        InitializeComponent()

        ' in Tabula, i dati presi dentro ctrArchivi non erano inizializzati perche usco da ctrlezone.constructor
        Me.pEsci = False

        ' Add initialization
        initForm()
    End Sub

    Private Sub initForm()
        ' Errors are ignored, so a missing column or resource skips only that step and the
        ' remaining styling still runs.
        On Error Resume Next
        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells

        pStileBoldConBordo = New DevComponents.DotNetBar.ElementStyle
        pStileBoldConBordo.Font = Programma.fontNuovo
        ' The light top border that separates rows is applied for every client code but one.
        ' pStileBoldSenzaBordo keeps the same font without any border.
        If Abilitazione.CodiceClienteStrong <> 61375 Then
            pStileBoldConBordo.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
            pStileBoldConBordo.BorderTopColor = Color.FromArgb(240, 240, 240)
            pStileBoldConBordo.BorderTopWidth = 1
        End If
        pStileBoldSenzaBordo = New DevComponents.DotNetBar.ElementStyle
        pStileBoldSenzaBordo.Font = Programma.fontNuovo


        'toolstrip
        DuplicaToolStripMenuItem.Image = My.Resources.Resources.duplica_16
        EliminaToolStripMenuItem.Image = My.Resources.Resources.elimina_16

        NuovaUnitàToolStripMenuItem.Image = My.Resources.Resources.edificio_16
        NuovaZonaToolStripMenuItem.Image = My.Resources.Resources.riscaldato_16
        NuovoLocaleToolStripMenuItem.Image = My.Resources.Resources.locale2_16
        NuovaConfinanteToolStripMenuItem.Image = My.Resources.Resources.confinante_16

        btnComprimiTutto.Image = My.Resources.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = My.Resources.Resources.espandi_selezione_16
        btnEspandiTutto.Image = My.Resources.Resources.espandi_16

        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        cmbOrdinamento.BeginUpdate()
        cmbOrdinamento.Items.Clear()
        cmbOrdinamento.Items.Add(My.Resources.Nome_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Nome_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Superficie_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Superficie_DESC)

        cmbOrdinamento.EndUpdate()

        AdvTree1.BeginUpdate()
        ' Column 0 takes whatever width is left after the fixed widths: 127 px for column 1, 18 px
        ' for columns 2 to 4 and 16 px for column 5.
        AdvTree1.Columns(0).StretchToFill = True
        AdvTree1.Columns(1).Width.Absolute = 127
        AdvTree1.Columns(2).Width.Absolute = 18
        AdvTree1.Columns(3).Width.Absolute = 18
        AdvTree1.Columns(4).Width.Absolute = 18
        AdvTree1.Columns(5).Width.Absolute = 16

        AdvTree1.CellHorizontalSpacing = 0
        AdvTree1.View = DevComponents.AdvTree.eView.Tree
        AdvTree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        AdvTree1.ExpandButtonSize = New Size(24, 24)
        AdvTree1.ExpandBackColor = Color.SlateGray
        AdvTree1.NodeSpacing = 6
        AdvTree1.Font = Programma.fontNuovo
        AdvTree1.GridRowLines = False
        AdvTree1.EndUpdate()

        ' Anchoring only to the right keeps both buttons against the right edge when the panel is
        ' resized.
        butREGISTRA.Anchor = AnchorStyles.Right
        butANNULLA.Anchor = AnchorStyles.Right

        ' The panel is sized to the button height plus 10 px, leaving room around the buttons.
        Panel_Registra_Annulla.Height = butREGISTRA.Height + 10

        Me.PanelPrincipale.Width = 1050
    End Sub
    Private Sub initControlli_ZonaNon()
        On Error Resume Next


        ' The editor is built only on the first call; later calls find CtrZONENON1 set and do
        ' nothing. It is added hidden, and showing it is left to whoever selects an unheated zone.
        If Me.CtrZONENON1 Is Nothing Then


            Me.Cursor = Cursors.WaitCursor

            Me.CtrZONENON1 = New TERMOLOG.ctrZONENON
            Me.PanelPrincipale.Controls.Add(Me.CtrZONENON1)

            Me.CtrZONENON1.AutoScroll = True
            Me.CtrZONENON1.BackColor = Color.White
            Me.CtrZONENON1.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
            ' Location and Size have no lasting effect, because Dock = Fill below stretches the
            ' editor over PanelPrincipale.
            Me.CtrZONENON1.Location = New System.Drawing.Point(661, 501)
            ' CBool("False") evaluates to False, the same as the literal used for the zone editor.
            Me.CtrZONENON1.Modificato = CBool("False")
            Me.CtrZONENON1.Name = "CtrZONENON1"

            Me.CtrZONENON1.Size = New System.Drawing.Size(118, 47)
            Me.CtrZONENON1.TabIndex = 8
            Me.CtrZONENON1.Visible = False
            Me.CtrZONENON1.Dock = DockStyle.Fill

            Me.Cursor = Cursors.Arrow
        End If
    End Sub
    Public Sub InitControlli_Edificio()
        On Error Resume Next


        ' Same build-once pattern: a hidden editor docked to fill PanelPrincipale, created with a
        ' wait cursor shown during construction.
        If Me.CtrEdificio1 Is Nothing Then

            Me.Cursor = Cursors.WaitCursor
            Me.CtrEdificio1 = New TERMOLOG.ctrEdificio

            Me.CtrEdificio1.BackColor = Color.White
            Me.CtrEdificio1.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
            Me.CtrEdificio1.Location = New System.Drawing.Point(661, 501)
            Me.CtrEdificio1.Name = "CtrEdificio1"
            Me.CtrEdificio1.Size = New System.Drawing.Size(800, 600)
            Me.CtrEdificio1.TabIndex = 8

            Me.CtrEdificio1.Dock = DockStyle.Fill

            Me.CtrEdificio1.Visible = False
            ' Layout is suspended around Add so the panel rearranges its children once, after the
            ' control is in place.
            Me.PanelPrincipale.SuspendLayout()
            Me.PanelPrincipale.Controls.Add(CtrEdificio1)
            Me.PanelPrincipale.ResumeLayout()

            Me.Cursor = Cursors.Arrow
        End If

    End Sub

    Public Sub InitControlli_Zona()
        On Error Resume Next


        ' Called from both ZonaR accessors, so the first get or set on ZonaR pays the construction
        ' cost.
        If Me.CtrZONA1 Is Nothing Then

            Me.Cursor = Cursors.WaitCursor

            Me.CtrZONA1 = New TERMOLOG.ctrZONA_2013

            Me.CtrZONA1.AutoScroll = True


            Me.CtrZONA1.BackColor = Color.White
            Me.CtrZONA1.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo

            Me.CtrZONA1.Location = New System.Drawing.Point(661, 501)
            Me.CtrZONA1.Modificato = False
            Me.CtrZONA1.Name = "CtrZONA1"

            Me.CtrZONA1.Size = New System.Drawing.Size(118, 47)
            Me.CtrZONA1.TabIndex = 8
            Me.CtrZONA1.Dock = DockStyle.Fill

            Me.CtrZONA1.Visible = False

            Me.PanelPrincipale.SuspendLayout()
            Me.PanelPrincipale.Controls.Add(CtrZONA1)
            Me.PanelPrincipale.ResumeLayout()


            Me.Cursor = Cursors.Arrow
        End If


    End Sub

    Public Sub InitControlli_UI()
        On Error Resume Next


        ' The unit editor follows the same lazy, hidden, fill-docked creation as the other
        ' editors.
        If Me.CtrUI1 Is Nothing Then


            Me.Cursor = Cursors.WaitCursor
            Me.CtrUI1 = New TERMOLOG.ctrUI

            Me.CtrUI1.BackColor = Color.White

            Me.CtrUI1.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo

            Me.CtrUI1.Location = New System.Drawing.Point(661, 501)
            Me.CtrUI1.Name = "CtrUI1"
            Me.CtrUI1.Size = New System.Drawing.Size(800, 600)
            Me.CtrUI1.TabIndex = 8
            Me.CtrUI1.Visible = False
            Me.CtrUI1.Dock = DockStyle.Fill

            Me.PanelPrincipale.SuspendLayout()
            Me.PanelPrincipale.Controls.Add(CtrUI1)
            Me.PanelPrincipale.ResumeLayout()

            Me.Cursor = Cursors.Arrow
        End If


    End Sub


    Public Sub init()
        On Error Resume Next

        ' b is always True, so the value columns and sort controls are shown and the second split
        ' panel stays expanded.
        Dim b = True

        AdvTree1.BeginUpdate()
        AdvTree1.Columns(1).Visible = b
        AdvTree1.Columns(2).Visible = b
        AdvTree1.Columns(3).Visible = b
        AdvTree1.Columns(4).Visible = b
        AdvTree1.EndUpdate()

        SeparatorOrdinamento.Visible = b
        lblOrdinamento.Visible = b
        cmbOrdinamento.Visible = b

        ' The saved sort choice indexes the four entries added in initForm (0 to 3). An
        ' out-of-range stored value raises an error that On Error Resume Next skips, leaving the
        ' current selection.
        cmbOrdinamento.SelectedIndex = My.Settings.CmbOrdinamentoZone

        SplitContainerPrincipale.Panel2Collapsed = Not b


    End Sub

    Public Sub Carica_Griglia(Optional MantieniSelezione As Boolean = False, Optional NonSelezionare As Boolean = False)
        On Error Resume Next

        ' Pending open/closed changes are written before Carica_Griglia_2014 rebuilds the tree, so
        ' the write happens first.
        ZonaChiusa_AggiornaDB()

        Carica_Griglia_2014(MantieniSelezione, NonSelezionare)


    End Sub

    Public Sub ZonaChiusa_AggiornaDB()
        On Error Resume Next

        ' The flag limits the database write to sessions where a zone was opened or closed since
        ' the last flush.
        If Not pModificataAperturaChiusuraZone Then
            Exit Sub
        End If

        Dim listaidZZ As New List(Of Integer)


        Dim numZZ As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZone
        ' Zones are indexed from 1 to gb_numZone. With zero zones the loop is skipped and an empty
        ' id list is still sent.
        For i As Integer = 1 To numZZ
            If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Chiusa Then
                listaidZZ.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id)
            End If
        Next

        ' Only the ids of closed zones are passed; zones missing from the list are the open ones.
        clCollezione_ZoneRiscaldate.AggiornaAperteChiuse(ClGlobal.File_DB, listaidZZ)

        ' The flag is cleared even if the update above raised an error, because execution resumes
        ' at the next line.
        pModificataAperturaChiusuraZone = False
    End Sub

End Class
