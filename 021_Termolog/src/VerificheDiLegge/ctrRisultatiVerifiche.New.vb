' Declares the fields of a results user control: a split container, an item panel, a panel with a
' label, and nineteen panel-and-grid pairs, one pair per named check. Fourteen of those check
' names also have a clGriglia_Verifiche field. All these fields are WithEvents, so Handles clauses
' elsewhere in the partial class can bind to them. Per-instance state is the current decree, which
' starts at Nessuno, and a dictionary of Boolean flags keyed by E_TABELLE_VERIFICHE. Construction
' builds the designer controls first and then calls InitForm.
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi.clProgetto
Imports Termolog.Archivi.clVerificheDiLegge
Imports Termolog.clCartella
Imports Termolog.VerificheDiLegge.clCompilaVerificheDiLegge
Imports Termolog.VerificheDiLegge.clGriglia_Verifiche
Imports Termolog.VerificheDiLegge.clGriglia_Verifiche.clColonneGriglia

Namespace VerificheDiLegge
Partial Public Class ctrRisultatiVerifiche
    Inherits UserControl

    ''' <summary>
    ''' Like every control field below, this is declared WithEvents. Assigning a new instance to any
    ''' of them moves the Handles-bound event handlers to that instance and detaches them from the
    ''' old one.
    ''' </summary>
    Private WithEvents SplitContainerRisultati As System.Windows.Forms.SplitContainer
    Private WithEvents PanelVerifiche As DevComponents.DotNetBar.ItemPanel
    Private WithEvents PanelCalcola As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents lblCalcola As Label

    ''' <summary>
    ''' Each check gets a PanelNoScrollOnFocus holding a Syncfusion GridControl. The two fields of a
    ''' pair share a name suffix, which is the only link between them visible here, so rename both
    ''' together.
    ''' </summary>
    Private WithEvents Panel_Dlgs28 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Dlgs28 As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Eta As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Eta As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Ep As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Ep As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_ASoleEst As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_ASoleEst As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Partizioni As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Partizioni As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Congruità As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Congruità As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_HprimoT As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_HprimoT As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Muffa As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Muffa As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Inerzia_Termica As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Inerzia_Termica As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_ggl_sh As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_ggl_sh As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Ucredil As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Ucredil As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Condensa As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Condensa As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_strutture As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_strutture As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Generatore As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Generatore As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_DGP162 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_DGP162 As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Emilia As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Emilia As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Piemonte As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Piemonte As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Rinnovabili As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Rinnovabili As Syncfusion.Windows.Forms.Grid.GridControl

    Private WithEvents Panel_Dlgs199 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_Dlgs199 As Syncfusion.Windows.Forms.Grid.GridControl

#Region "variabili"
    ''' <summary>
    ''' A class-level Dim is Private in Visual Basic. The decree stays eDECRETO.Nessuno until other
    ''' code sets it.
    ''' </summary>
    Dim DecretoCorrente As eDECRETO = eDECRETO.Nessuno

    ''' <summary>
    ''' Wrapper grids for fourteen of the nineteen checks, matched to the GridControl fields by the
    ''' same suffix. Being WithEvents, their events reach Handles clauses only while the field holds
    ''' that instance.
    ''' </summary>
    Private WithEvents Grid_Verifica_Congruità As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_strutture As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Condensa As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Muffa As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_HprimoT As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_ggl_sh As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Inerzia_Termica As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Ucredil As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Generatore As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Partizioni As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_ASoleEst As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Ep As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Eta As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Dlgs28 As clGriglia_Verifiche

    ''' <summary>
    ''' The initializer creates this dictionary before the constructor body runs, so it is never
    ''' Nothing inside InitializeComponent or InitForm. The enum key allows one Boolean per
    ''' verification table, and calling Add with a key that is already present throws
    ''' ArgumentException.
    ''' </summary>
    Private ListaVerificaRichiesta As New Dictionary(Of E_TABELLE_VERIFICHE, Boolean)

#End Region

#Region "Inizializzazione"

    ''' <summary>
    ''' InitializeComponent must run first because it creates the designer controls. InitForm is
    ''' called only afterwards, so it finds the control tree already built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

#End Region


End Class
End Namespace
