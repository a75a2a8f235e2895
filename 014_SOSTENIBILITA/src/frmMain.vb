' Declares part of the main window class, which derives from a Syncfusion form. It holds
' designer-declared menu items and toolbar buttons, the window's editing state, project and user
' fields shared across instances, and fixed integer and string codes. Because the controls are
' declared WithEvents, handler methods can bind to their events through Handles clauses.
Imports DevComponents.DotNetBar
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot.Entities
Imports System.ComponentModel
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.XlsIO
Imports Newtonsoft.Json

Imports BRALEREX
Imports devDept.Geometry

Imports SOSTENIBILITA.ProgettoSostenibilita

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The menu items are declared WithEvents, so replacing one of these fields at run time moves
    ''' every Handles-bound handler to the new control; assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents mnu_Sposta_Specchia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sposta_Su As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sposta_Giu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sposta_Orienta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Strumenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Strumenti_Misura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Strumenti_Guida As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Ruota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Trasla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Copia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Specchia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Elimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Sfondo_Allinea As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The toolbar controls mix one DotNetBar ButtonX type with ButtonItem entries, so a handler
    ''' written for one type cannot be reused for the other without casting.
    ''' </summary>
    Friend WithEvents btnToolbar_File As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_2D As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarSave_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_ApriRecenti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_ImportaDXF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Importagbxml As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_ImportaIFC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Condividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Note As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Licenza As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Esci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents buttonStampaRelazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents buttonRegole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents buttonStampaDNSH As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' These fields start at their default values until code assigns them: Boolean fields are
    ''' False, pLastPannello is 0 and the Object fields are Nothing.
    ''' </summary>
    Dim Modo As E_MODO
    Dim pVersioneDEMO As Boolean
    Dim Modificato As Boolean
    Dim pWizardone As Boolean
    Dim plastPulsante As Object
    Dim pPannelloCorrente As Object
    Dim pPannelloCorrenteEsterno As Boolean
    Dim pLastPannello As Integer
    Const cTxtAttenzione As String = "Attenzione"
    Dim pEsci As Boolean
    ''' <summary>
    ''' Because this field is Shared, every frmMain instance sees the same project object, and it
    ''' can be read as frmMain.ilProgetto without a form reference.
    ''' </summary>
    Public Shared ilProgetto As ProgettoSostenibilita.clSostenibilita

    ''' <summary>
    ''' These shared strings stay Nothing until something assigns them, so any reader has to allow
    ''' for a missing user.
    ''' </summary>
    Public Shared Utente As String
    Public Shared Utente_Immagine As String


    ''' <summary>
    ''' These integer codes are distinct but not contiguous: 10, 13, 15, 16 and 18 are skipped, so a
    ''' loop over them cannot use a plain range. A new code must not reuse a value already taken.
    ''' </summary>
    Private Const cmbEDIFICIO = 1
    Private Const cmbPROGETTO = 0
    Private Const cmbPROGETTOALTRO = 2
    Private Const cmbGEO = 3
    Private Const cmbLOCALE = 4
    Private Const cmbPARETE = 5
    Private Const cmbAPERTURA = 6
    Private Const cmbCOPERTURA = 7
    Private Const cmbPAVIMENTO = 8
    Private Const cmbSOFFITTO = 9
    Private Const cmbIGEDIFICIO = 11
    Private Const cmbIGLIVELLI = 12
    Private Const cmbCALCOLO = 14
    Private Const cmbCOLONNINE = 17
    Private Const cmbHELP = 19
    Private Const cmbCOMMENTO = 20



    Dim pSaltaDomanda As Boolean
    ''' <summary>
    ''' All six codes are two-character strings beginning with "K" and differ only in their second
    ''' letter.
    ''' </summary>
    Private Const tbFINESTRA As String = "KF"
    Private Const tbSTRUVSTERRENO As String = "KP"
    Private Const tbPONTE As String = "KT"
    Private Const tbPRECALCOLATA As String = "KZ"
    Private Const tbOPACA As String = "KS"
    Private Const tbOPACA_APERTURA As String = "KA"

    ''' <summary>
    ''' All eleven keys begin with "&amp;&amp;&amp;". Seven of them begin with "&amp;&amp;&amp;S"
    ''' followed by one letter, so a prefix test on "&amp;&amp;&amp;S" matches those seven and none
    ''' of the other four.
    ''' </summary>
    Private Const chiaveAGGETTI_OSTRUZIONI As String = "&&&O"
    Private Const chiaveSTRUVSTERRENO As String = "&&&V"
    Private Const chiaveFINESTRA As String = "&&&F"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiaveCOPERTURA As String = "&&&SC"
    Private Const chiavePAVIMENTO As String = "&&&SI"
    Private Const chiavePORTA As String = "&&&ST"
    Private Const chiaveVETRO As String = "&&&SV"
    Private Const chiaveCASSONETTO As String = "&&&SK"
    Private Const chiaveSOFFITTO As String = "&&&SL"

End Class
