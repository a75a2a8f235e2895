' Declares the controls and components of a ribbon-style form as fields of a partial class: tile
' items, ribbon and top buttons, a background worker, a status strip with labels and a progress
' bar, and help-menu items. Every field is declared WithEvents, so any method whose Handles clause
' names a field is attached when that field is assigned and detached when it is reassigned or set
' to Nothing.
Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents MetroTileItemPannelli As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemRadiatori As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemGeneratore As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemWeb As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemCurve As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemValvoleDetentori As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents btnSuperTab_ImportaDaTERMOLOG As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Stampa As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' DoWork runs on a pool thread, while ProgressChanged and RunWorkerCompleted are raised
    ''' through the synchronization context captured by RunWorkerAsync, so when started from the UI
    ''' thread only those two handlers may touch the status strip directly.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSuperTab_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_New As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Save As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Cloud As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Calcolo As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Declared Private, unlike its Friend neighbours, so only code inside this class can reach
    ''' this button.
    ''' </summary>
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnArchivi_ValvoleTermostatiche As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Ripartitori As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Setting Value outside Minimum and Maximum, which default to 0 and 100, throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel

#Region "Help"
    ''' <summary>
    ''' The help items are all Private, so other classes in the assembly cannot raise their events
    ''' or change their state.
    ''' </summary>
    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Schermata As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_FAQ As DevComponents.DotNetBar.ButtonItem
    Private WithEvents txtSearchForHelp As DevComponents.DotNetBar.TextBoxItem

    Private WithEvents btnHelp_YouTube As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Forum As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_DatiStudio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Abbonamento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Cloud As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Proxy As DevComponents.DotNetBar.ButtonItem

#End Region

End Class
End Namespace
