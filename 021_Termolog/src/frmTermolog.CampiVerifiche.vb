' Declares the ribbon bars, buttons and panel of the frmTermolog ribbon form for its special,
' verification and structure/zone groups as WithEvents fields, so any method of the class can bind
' to their events with a Handles clause.
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Utility
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe
Imports System.Resources
Imports Syncfusion.XlsIO

Imports TERMOLOG.ArchiviUI


Partial Public Class frmTermolog
    Inherits RibbonForm

#Region "Funzioni Click Ribbon"

#Region "Tab Speciali"
    Private WithEvents btnImpianto_CopiaGeneratoreH As ButtonItem

#End Region


#Region "Verifiche"
    ''' <summary>
    ''' Assigning a new object to one of these fields moves the Handles-bound handlers from the old
    ''' control to the new one, and while a field is Nothing none of them run.
    ''' </summary>
    Private WithEvents RibbonBarVerifiche_Verifica As RibbonBar
    Private WithEvents btnVerifica As ButtonItem
    Private WithEvents RibbonBarVerifiche_Strumenti As RibbonBar
    Private WithEvents btnVerifiche_Stampa As ButtonItem
    Private WithEvents RibbonBarVerifiche_Last As RibbonBar
    Private WithEvents RibbonPanelVerifiche As RibbonPanel
#End Region

#Region "Strutture, zone ed Edifici"
    Private WithEvents btnStrutture_Gen_Nuovo As ButtonItem

    Private WithEvents btnDetrazioni As ButtonItem
    Private WithEvents RibbonBarZone_Last2 As RibbonBar
#End Region

#Region "Impianti_RISC"

#End Region

#End Region

End Class
