' Declares the private WithEvents fields for the ribbon form frmSolareFotovoltaico: a DotNetBar
' super-tab control, its item panels, labels, a panel, one tab item and four button items.
Imports TERMOLOG.Archivi
Imports LOGICAL.Controlli.TXTextControl
Imports System.Data.SqlServerCe
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.IG
Imports TERMOLOG.ImpiantoTermico.Server
Imports TERMOLOG.ImpiantoTermico


Namespace TERMOLOG.Solare
    Partial Public Class frmSolareFotovoltaico

        Inherits DevComponents.DotNetBar.RibbonForm

#Region "Codice Cutted"
        ''' <summary>
        ''' WithEvents lets a method with a Handles clause on one of these fields receive that
        ''' control's events, and assigning a new control to the field moves those handlers to it.
        ''' </summary>
        Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
        Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
        Private WithEvents labelX2 As DevComponents.DotNetBar.LabelX
        Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
        Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
        Private WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
        Private WithEvents labelX1 As DevComponents.DotNetBar.LabelX
        ''' <summary>
        ''' btnSuperTab_Recenti is the only SuperTabItem here, while the other btnSuperTab_ fields
        ''' are ButtonItem instances.
        ''' </summary>
        Private WithEvents btnSuperTab_Recenti As DevComponents.DotNetBar.SuperTabItem
        Private WithEvents btnSuperTab_NuovoPannello As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem
#End Region

    End Class

End Namespace
