' Declares part of the ribbon form's state: a ribbon bar and four buttons held WithEvents, plus
' two settable properties, a building object and a temporary folder path.
Imports System.ComponentModel
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Imaging
Imports Syncfusion.Drawing
Imports DevComponents.AdvTree
Imports System.Web.HttpUtility
Imports Newtonsoft.Json.Linq


#Region "delegati e classi - Termolog - Click"
Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on these fields receive their events, and
    ''' reassigning a field moves those handlers to the new object.
    ''' </summary>
    Private WithEvents RibbonBarRelazione_RISC As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnRelazione_RISC_NOimpianto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Esporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Compensi As DevComponents.DotNetBar.ButtonItem

#Region "delegati e classi"

    Public Property pEdificio As Archivi.Edificio.Edificio
#End Region


#Region "propietà e variabili locali"

    ''' <summary>
    ''' Auto-property with no checks, so it stays Nothing until assigned.
    ''' </summary>
    Public Property pFolderTemp As String

#End Region
End Class


#End Region
