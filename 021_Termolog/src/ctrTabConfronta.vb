' Declares the designer-managed controls and the private state of the ctrTabConfronta user
' control, a partial class derived from UserControl. The controls are DotNetBar buttons, a label
' item, symbol boxes, a menu separator and item, and a panel with a label. The private fields
' include element styles, text strings, file names, scenario GUIDs, a tree reference, flags and
' two model objects that the control's methods share.
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridContextMenu
Imports RensaTra
Imports System.Windows.Forms.Control
Imports TERMOLOG.Restituzione.Certificazione
Imports TERMOLOG.Generale
Imports System.Windows.Forms
Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Termolog.xcad2D.clDXF2D
Imports System.Runtime.Remoting
Imports TERMOLOG.Restituzione.Calcoli.scenario
Imports System.Drawing.Imaging
Imports System.Web.UI.WebControls
Imports TERMOLOG.IG
Imports TERMOLOG.Certificazione
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports System.Web.UI.WebControls.WebControl
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.Core
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.APE
Imports TERMOLOG.Archivi.EN_15459
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the class's methods attach to each control's events through Handles clauses,
    ''' and it rebinds those handlers whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SymbolBox5 As DevComponents.DotNetBar.Controls.SymbolBox
    ''' <summary>
    ''' Despite its menu-item name, this field is typed as a ToolStripSeparator, so it draws a
    ''' divider and carries no command text of its own.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcolaLoScenarioSelezionatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolBox6 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox7 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelRisparmio_Errore As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label

    ''' <summary>
    ''' These four ElementStyle fields are not created here and hold Nothing until code assigns
    ''' them, so they must be set before any item uses them.
    ''' </summary>
    Private pStileDivisore As DevComponents.DotNetBar.ElementStyle
    Private pStileSenzabold As DevComponents.DotNetBar.ElementStyle
    Private pStileSenzabold2 As DevComponents.DotNetBar.ElementStyle
    Private pStileSenzabold2Collettivo As DevComponents.DotNetBar.ElementStyle

    ''' <summary>
    ''' _ctrVAN is only a reference; declaring it does not create or add a control, so it stays
    ''' Nothing until it is assigned.
    ''' </summary>
    Private _ctrVAN As ctrVAN
    Private _TEXT_CONFRONTA As String
    Private _TEXT_15459 As String
    Private _TEXT_CONFRONTI As String
    Private _TEXT_VAN As String
    Private _TEXT_ECO As String
    Private _Demo As Boolean 'TENUA_DEMO()

    Private _pFoldertemp As String 'TUTTI I NOMI ESSENDO UNICI NON DOVREBBERO DAR PROBLEMA PER FILE DI ESPORTAZIONE

    Private _pNomeFileFinale As String
    Private _pNomeFileFinaleInvEst As String

    ''' <summary>
    ''' The computed scenario's GUID string and the user's Scenario object are separate fields, and
    ''' nothing here keeps them in step, so each must be updated on its own.
    ''' </summary>
    Private _pGUIDScenarioCalcolato As String
    Private _pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario

    Private _pGUID As String 'GUID PROGETTO(USATO COME CHIAVE PER I CONFRONTI)
    ''' <summary>
    ''' This GUID string is held apart from _pGUID, so one can change without affecting the other.
    ''' </summary>
    Private _pGUID_SCENARIO_2013 As String

    ''' <summary>
    ''' The AdvTree reference is not created here and stays Nothing until assigned, so code that
    ''' reads it must check for Nothing.
    ''' </summary>
    Private AlberoCorrente As DevComponents.AdvTree.AdvTree

    ''' <summary>
    ''' As a field rather than a local, this flag keeps its value between method calls and starts as
    ''' False.
    ''' </summary>
    Private RicalcolaSDF As Boolean 'Brutto, ma serve'
    Private pEsportaSoloUI As Boolean

    ''' <summary>
    ''' Both objects start as Nothing, and no instance is created in these declarations.
    ''' </summary>
    Private involucroOrario As clInvolucro_2017
    Private schedulingOrario As Termolog.Archivi.DIAGNOSI.clSchedulings

End Class
