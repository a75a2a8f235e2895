' Declares the child controls of a results user control and the constructor that fixes the current
' decree before running the designer setup and InitForm. The results are laid out as pairs, each a
' PanelNoScrollOnFocus beside a Syncfusion GridControl with the same name suffix. Around these
' pairs sit a toolstrip with export, print and details buttons, a calculate label panel and a
' DotNetBar item panel. Eleven clGriglia_Verifiche fields, each named after one of the grids, are
' declared WithEvents but are not assigned by the constructor.
Imports RensaTra.Controlli


Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clMateriali
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra
Imports TERMOLOG.Archivi.clProgetto

Namespace BonusFiscali
Partial Public Class ctrRisultatiDetrazioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Every control field is WithEvents, so handlers in the class can attach with Handles clauses,
    ''' and assigning a new instance to a field moves those handlers onto it.
    ''' </summary>
    Private WithEvents SplitContainerRisultati As SplitContainer
    ''' <summary>
    ''' Each Panel_ field is matched by a Grid_ field with the same suffix declared right after it,
    ''' seventeen pairs in all.
    ''' </summary>
    Private WithEvents Panel_strutture As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_strutture As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Ucredil As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Ucredil As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Condensa_Sup As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Condensa_Sup As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblCalcola As Label
    ''' <summary>
    ''' The toolstrip's buttons are declared between its separators, with butDettagli declared
    ''' further down.
    ''' </summary>
    Private WithEvents ToolStripVerifiche As ToolStrip
    Private WithEvents ToolStripSeparator2 As ToolStripSeparator
    Private WithEvents butEsporta As ToolStripButton
    Private WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private WithEvents butStampa As ToolStripButton
    Private WithEvents PanelCalcola As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Panel_Condensa_Int As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Condensa_Int As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_ggl_sh As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_ggl_sh As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents PanelToolstrip As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Panel_Detrazioni As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Detrazioni As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Congruità As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Congruità As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Muffa As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Muffa As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_HprimoT As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_HprimoT As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Generatore As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Generatore As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Progetto As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Progetto As Syncfusion.Windows.Forms.Grid.GridControl
    ''' <summary>
    ''' A third ToolStripButton, declared apart from butEsporta and butStampa.
    ''' </summary>
    Private WithEvents butDettagli As ToolStripButton
    Private WithEvents Panel_AreaSerramenti As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_AreaSerramenti As Syncfusion.Windows.Forms.Grid.GridControl
    ''' <summary>
    ''' PanelVerifiche is the only field typed from DevComponents DotNetBar rather than WinForms,
    ''' RensaTra or Syncfusion.
    ''' </summary>
    Private WithEvents PanelVerifiche As DevComponents.DotNetBar.ItemPanel

    ''' <summary>
    ''' Unlike most pairs above, the six pairs from Comma1a to Piemonte, like AreaSerramenti, have
    ''' no clGriglia_Verifiche field of matching name below.
    ''' </summary>
    Private WithEvents Panel_Comma1a As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Comma1a As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_SI As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_SI As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_GenCalore As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_GenCalore As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Emilia As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Emilia As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_Piemonte As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Piemonte As Syncfusion.Windows.Forms.Grid.GridControl

    ''' <summary>
    ''' The order of the steps matters: the decree is fixed first, then the designer builds the
    ''' controls, then InitForm runs on the built controls.
    ''' </summary>
    Public Sub New()
        ' Assigned before InitializeComponent, so any reading of DecretoCorrente during designer
        ' setup or InitForm sees this enum value rather than the field's default.
        DecretoCorrente = TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' These verification grids stay Nothing until assigned, so WithEvents handlers for them fire
    ''' only after assignment, and each name repeats a Grid_ field's suffix.
    ''' </summary>
    Private WithEvents Grid_Verifica_Congruità As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_strutture As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Condensa_Sup As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Condensa_Int As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Muffa As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_HprimoT As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_ggl_sh As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Detrazioni As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Ucredil As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Generatore As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Progetto As clGriglia_Verifiche

End Class
End Namespace
