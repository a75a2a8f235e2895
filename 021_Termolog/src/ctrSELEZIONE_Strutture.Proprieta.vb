' Partial user control that holds the state and query properties of a structure selection view
' built on DevComponents AdvTree controls. Selection lists, the display filter, element styles and
' four background workers are kept as fields shared by the class's other parts. One node comparer
' is cached per ordering type. Two properties report whether the selected node in either tree is a
' numbered structure, by parsing the node's name.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Ordinamento
Imports TERMOLOG.Archivi.Dati
Imports TERMOLOG.Archivi.Estrazione_Dati
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Abilitazione.TL_Admin32
Imports System.Linq
Imports TERMOLOG.pdfTabula
Imports System.ComponentModel

Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    Public WithEvents trvStruA As DevComponents.AdvTree.AdvTree

    Dim pListaCopia As New NodeCollection
    Dim pFiltro As E_SHOW = E_SHOW.TUTTO
    Dim pListaNodiCheck As New List(Of Node)
    Private WithEvents WorkerOpache As New BackgroundWorker
    Private WithEvents WorkerSerr As New BackgroundWorker
    Private WithEvents WorkerPonti As New BackgroundWorker
    Private WithEvents WorkerPrecal As New BackgroundWorker
    Dim chiaveCreazione As String = ""
    Dim pDizioAperteArch As New Dictionary(Of String, String)
    Dim pDizioAperteRel As New Dictionary(Of String, String)
    Dim pStyleNorm2 As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)
    Dim pStyleNorm As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)
    Dim pStyleRootRoot As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)
    Dim pStyleBlue As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Blue)
    Dim pStileIntervento As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)
    Dim pFu As String = TERMOLOG.Strumenti.Formattazione.FormatU
    Dim pFc As String = TERMOLOG.Strumenti.Formattazione.FormatCapacita
    Public modificataStruttura As Boolean = False
    Dim doppioClickRelazione As Boolean = False
    ''' <summary>
    ''' Returns the cached sorter while its ordering type matches; otherwise it builds a new one, so
    ''' alternating between two orderings creates a fresh sorter at every switch.
    ''' </summary>
    Default Public ReadOnly Property AdvTreeSort(ByVal ordinamento As E_TIPO_ORDINAMENTO) As IComparer
        Get
            If nodeSorter Is Nothing OrElse nodeSorter.TipoOrdinamento <> ordinamento Then
                nodeSorter = New NodeSorter_Cell(ordinamento)
            End If
            Return nodeSorter
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Public Property PanelArchivioWidth() As Integer
        Get
            Return _PanelArchivioWidth
        End Get
        Set(ByVal value As Integer)
            _PanelArchivioWidth = value
            If ExpandablePanelArchivio.Expanded Then
                ExpandablePanelArchivio.Width = _PanelArchivioWidth
            End If
        End Set
    End Property
    Dim _PanelArchivioWidth As Integer = 450

    Private Property SoloPreferite As Boolean = False
    Private Property Inutilizzate As Boolean = False
    Private Property IncludiTutte As Boolean = False
    Private Property ScenarioBonusFiscali As Certificazione.Scenario = Nothing

    Public ReadOnly Property Archivio_StrutturaSelezionata As Boolean
        Get
            ' Any runtime error in this getter is skipped and execution continues with the next
            ' statement, so malformed node names are not raised to the caller.
            On Error Resume Next
            If Not ExpandablePanelArchivio.Expanded Then Return False
            If trvStruA.SelectedNode Is Nothing Then Return False
            Dim pNumElementoSel As Integer = 0
            Dim pKey As String
            ' A name containing a pipe always yields False; the key computed in this branch is
            ' never used.
            If trvStruA.SelectedNode.Name.Contains("|") Then
                pKey = Mid(trvStruA.SelectedNode.Name.Split("|")(0), 3)
                Return False
            Else
                pKey = Mid(trvStruA.SelectedNode.Name, 3)
            End If
            ' The key drops the first two characters of the name (Mid from 3) and Left drops the
            ' last one. For a name such as "AB12X" the key is "12X", giving 12 and True. A
            ' non-numeric middle or a zero gives False.
            If IsNumeric(Microsoft.VisualBasic.Left(pKey, pKey.Length - 1)) Then
                pNumElementoSel = Microsoft.VisualBasic.Left(pKey, pKey.Length - 1)
            End If
            Return pNumElementoSel > 0
        End Get
    End Property

    Public ReadOnly Property Relazione_StrutturaSelezionata As Boolean
        Get
            On Error Resume Next
            If AdvTree1.SelectedNode Is Nothing Then Return False
            Dim pNumElementoSel As Integer = 0
            ' Same parsing as the archive property, but there is no check that a panel is expanded
            ' and no rejection of names containing a pipe.
            Dim pKey As String = Mid(Me.AdvTree1.SelectedNode.Name, 3)
            If IsNumeric(Microsoft.VisualBasic.Left(pKey, pKey.Length - 1)) Then
                pNumElementoSel = Microsoft.VisualBasic.Left(pKey, pKey.Length - 1)
            Else
                pNumElementoSel = 0
            End If
            Return pNumElementoSel > 0
        End Get
    End Property

End Class
