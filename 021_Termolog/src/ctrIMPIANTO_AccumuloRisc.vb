' Declares the state of a Windows Forms user control: designer-made labels, panels, a bollitori
' lookup and a context menu, plus the data it edits. That data is a cl_Accumulo, its building and
' project, and three typed collections of impiantistic systems. A DataChangeListener is declared
' WithEvents so its events can drive handlers, and pModificato carries the edited state outward.
Imports Termolog.Archivi
Imports RensaTra.Controlli


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtmgm As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LookupBollitori1 As Archivi.Lookup.LookupBollitori
    Friend WithEvents PanelBollitore As System.Windows.Forms.Panel
    Friend WithEvents Panel_SistemaAccumulo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_Teta As System.Windows.Forms.Panel
    Friend WithEvents Panelmgm As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' The five ToolStripMenuItem fields that follow are declared beside this menu strip, each
    ''' WithEvents so a Handles clause can react to its Click.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiVetroMassaVolumica50kgmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiVetroMassaVolumica100KgmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiRocciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoliuretanoEspansopreformatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel


    'Tramite questa variabile temporanea propago la modifica delle risposte al codice principale che viene successivamente gestito da tutti i produttori Solari
    ' e da questo controllo avvisato tramite la proprietà NomeAccumuloUsatoDaPannello
    Private pModificato As Boolean

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new listener detaches handlers from the old
    ''' instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    Public Accumulo As cl_Accumulo 'case in cui provengo dal dettaglio dell'edificio parto in modalità modifica e ho l'oggetto popolato. In caso di errore sui dati lascio il disable

    Dim Edificio As Edificio.Edificio
    Dim progettoCorrente As clProgetto
    ''' <summary>
    ''' As a Boolean field it starts False until explicitly set.
    ''' </summary>
    Dim NuovoInserimento_2013 As Boolean

    ''' <summary>
    ''' The H, W and C collections are separate fields, each typed to its own collection class, so
    ''' they cannot be mixed.
    ''' </summary>
    Dim SistemiImpiantistici_H As cl_Collezione_SistemaImpiantistico_H
    Dim SistemiImpiantistici_W As cl_Collezione_SistemaImpiantistico_W
    Dim SistemiImpiantistici_C As cl_Collezione_SistemaImpiantistico_C

    ''' <summary>
    ''' Defaults to False, so a Vbu panel counts as disabled until this flag is set.
    ''' </summary>
    Dim Panel_Vbu_Enabled As Boolean

    ''' <summary>
    ''' Auto-implemented properties: idgeneratore starts at 0, guidcentrale at Nothing and
    ''' UsatoDaPannelloSolareTermico at False.
    ''' </summary>
    Public Property idgeneratore As Integer
    Public Property guidcentrale As String
    Public Property UsatoDaPannelloSolareTermico As Boolean


#Region " METODI PUBBLICI PER I CASI IN CUI SIAMO IN INSERIMENTO DA PARTE DI QUALCHE SORGENTE ESTERNO, "


    ''' <summary>
    ''' Starts at 0 until an external caller assigns a database id.
    ''' </summary>
    Public Property idDBAccumulo As Integer

#End Region


End Class
