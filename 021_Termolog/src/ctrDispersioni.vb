' Declares the designer-side half of a user control: its child controls, public events, index
' constants and shared drawing resources. The other half of the partial class holds the logic that
' uses them. Dispose releases the designer's component container and then hands off to the base
' UserControl. Fields such as grigliaDispersioni, the column constants and the image indices are
' meant to be used together when filling and drawing grid rows. The BackgroundWorker and the
' shared brush and borders exist before any constructor code runs.
Imports DevComponents.DotNetBar
Imports Termolog.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.IG
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Moduli
Imports DevComponents.DotNetBar.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if disposing the container
        ' throws, so the base control's window handle and resources are always released.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects may already be gone. The container is touched only on an explicit Dispose,
            ' and only if the designer created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Ig1 As TERMOLOG.IG.IG
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AggiungiAllaTabellaDelleDispersioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AggiornaElencoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaStrutturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtFind As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents btnFindNext As System.Windows.Forms.Button
    Public WithEvents lblContaDispersioni As System.Windows.Forms.Label

    ''' <summary>
    ''' Each event is declared with an explicit delegate type, so any handler attached by a host
    ''' form must match that delegate's signature rather than a default EventHandler.
    ''' </summary>
    Public Event Edificio_VerificaZoneNon As Edificio_VerificaZoneNonEventHandler
    Public Event Cambiato_Modo As Cambiato_ModoEventHandler
    Public Event Toolbar_DuplicaChanged As Toolbar_DuplicaChangedEventHandler
    Public Event Toolbar_SuChanged As Toolbar_SuChangedEventHandler
    Public Event Toolbar_GiuChanged As Toolbar_GiuChangedEventHandler
    Public Event Toolbar_SostituisciChanged As Toolbar_SostituisciChangedEventHandler
    Public Event Toolbar_ModificaChanged As Toolbar_ModificaChangedEventHandler
    Public Event Toolbar_EliminaChanged As Toolbar_EliminaChangedEventHandler
    Public Event Toolbar_DetraiChanged As Toolbar_DetraiChangedEventHandler
    Public Event Toolbar_NonDetraiChanged As Toolbar_NonDetraiChangedEventHandler
    Public Event Struttura_Modifica As Struttura_ModificaEventHandler
    Public Event SelezionaStrutture As SelezionaStruttureEventHandler
    Public Event CambiatoCalcoloAggetti As CambiatoCalcoloAggettiEventHandler
    Public Event SfondoImportato As SfondoImportatoEventHandler
    Public Event AggiornareStrutture As AggiornareStruttureEventHandler
    Public Event InputTabellare As InputTabellareEventHandler
    Public Event InputGrafico As InputGraficoEventHandler
    Public Event Torna2D As Torna2DEventHandler
    Public Event vaiA3D As vaiA3DEventHandler
    Public Event DisattivaModifica As DisattivaModificaEventHandler
    Public Event AttivaModifica As AttivaModificaEventHandler

    ''' <summary>
    ''' These indices are not in the same order as the declarations. ImageIndexCASSONETTO is 15
    ''' while ImageIndexSOFFITTO, declared after it, is 9. Any image list they index therefore needs
    ''' at least 16 images.
    ''' </summary>
    Const ImageIndexELEMENTOTRASPARENTE As Integer = 2
    Const ImageIndexCOPERTURA As Integer = 3
    Const ImageIndexSERRAMENTO As Integer = 4
    Const ImageIndexPARETE As Integer = 5
    Const ImageIndexPAVIMENTO As Integer = 6
    Const ImageIndexPONTI As Integer = 7
    Const ImageIndexPORTA As Integer = 8
    Const ImageIndexCASSONETTO As Integer = 15
    Const ImageIndexSOFFITTO As Integer = 9
    Dim p_HoSpostato As Boolean

    Dim pListaCover As List(Of Syncfusion.Windows.Forms.Grid.GridRangeInfo)


    ''' <summary>
    ''' The context allocates the BufferedGraphics buffer, so the buffer depends on the context.
    ''' Drawing goes to the buffer first and is then rendered to the screen in one step.
    ''' </summary>
    Dim contextSTRU As BufferedGraphicsContext
    Dim contestoSTRU As BufferedGraphics

    Public WithEvents ctrToolbar1 As ctrBarraComandi
    Public grigliaDispersioni As GridControl
    ''' <summary>
    ''' These are column indices into grigliaDispersioni cells, and not every number is named: 10,
    ''' 11, 13, 14 and 17 to 23 have no constant here. If nColonneVisibili counts from column 0,
    ''' columns 0 to 11 are shown and fld_apportosolare (12) and every higher constant fall outside
    ''' the visible range.
    ''' </summary>
    Const fld_nome As Integer = 0
    Const fld_area As Integer = 1
    Const fld_direzione As Integer = 2
    Const fld_k As Integer = 3
    Const fld_tipo As Integer = 4
    Const fld_idZona As Integer = 5
    Const fld_idLocale As Integer = 6
    Const fld_verso As Integer = 7
    Const fld_gruppo As Integer = 8
    Const fld_tipostru As Integer = 9
    Const fld_apportosolare As Integer = 12
    Const fld_MaggPonteTermico11300 As Integer = 15
    Const fld_indexMaggPonteTermico11300 As Integer = 16
    Const fld_Altezza2 As Integer = 24
    Dim pidz_Partenza As Integer
    Dim pidl_Partenza As Integer
    Const nColonneVisibili As Integer = 12


    Dim pPrimaVolta As Boolean
    Dim ptabellaOk As Boolean


    Public anchePonti As Boolean
    Public ancheStruVersoTerreno As Boolean
    Public Tutto As Boolean

    Public btnImpianto_Strumenti As DevComponents.DotNetBar.ButtonItem

    Public HoModificatoQualcosa As Boolean
    Property foldertemp As String

    Dim progettoCorrente As Archivi.clProgetto

    Dim pIdZona As Integer
    Dim pIdLocale As Integer
    Dim pIdIncrementale As Long


    Dim ultimaRiga As Integer

    ''' <summary>
    ''' The worker is created by the field initializer, so it exists before any other setup code
    ''' runs. WithEvents lets Handles clauses elsewhere in the class attach to its DoWork and
    ''' completion events.
    ''' </summary>
    Public WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    Dim pNodiGen As System.Windows.Forms.TreeNode
    Dim pCercaTesto As String
    Dim pMostraSoloPreferite As Boolean
    Private WithEvents frmPerPonte As frmInserisciStrutturaIG
    ''' <summary>
    ''' These Shared objects are built once for the class, not once per control. Every
    ''' ctrDispersioni instance draws with the same brush and borders, so mutating one changes all
    ''' of them.
    ''' </summary>
    Private Shared brushInfo1 As New Syncfusion.Drawing.BrushInfo(CostantiColori.VERDE_CHIARO)
    ''' <summary>
    ''' Only gridBorder1 sets the weight explicitly to Thin. gridBorder2 and gridBorder3 take
    ''' whatever default the GridBorder constructor applies.
    ''' </summary>
    Private Shared gridBorder1 As New GridBorder(
                GridBorderStyle.Solid,
                Color.Silver,
                GridBorderWeight.Thin)
    Private Shared gridBorder2 As New GridBorder(
                GridBorderStyle.Solid,
                Color.Silver)
    Private Shared gridBorder3 As New GridBorder(
                GridBorderStyle.Solid,
                Color.FromArgb(237, 242, 235))
End Class
