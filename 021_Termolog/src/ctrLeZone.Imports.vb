Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports LogicalTool
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.XlsIO.Parser.Biff_Records
Imports TERMOLOG.CtrZonaConfinanteConPrevalutazioneEnergetica
Imports TERMOLOG.UnificaImmobiliInSuperfici
Imports TERMOLOG.UnificaLocaliInUnita
Imports TERMOLOG.UnificaStrutturaInUnita
Imports TERMOLOG.UnificaUnitaImpiantoInEdificio
Imports TERMOLOG.UnificaZoneInLocali


Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

End Class
