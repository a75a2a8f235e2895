' Part of a Windows Forms user control that declares its designer-created widgets and the state it
' keeps between calls. The widgets are DotNetBar tree column headers, panels and expandable
' panels, a Syncfusion grid with a checkbox and link label, sixteen combo items and several
' labels. The state covers the current project, building, diagnosis, GUID list, temp folder,
' heated-zone collection and temperature values. Declaring the widgets WithEvents lets any part of
' this partial class handle their events with Handles clauses. Everything here is a field or an
' auto-property, so all of it starts as Nothing, False or 0 until assigned.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.Architettura.Raggruppamenti
Imports TERMOLOG.Archivi.Prodotto
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.DIAGNOSI
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi.CLIMA
Imports RensaTra
Imports TERMOLOG.Archivi.Consumi
Imports TERMOLOG.Archivi.EdificioT
Imports TERMOLOG.Archivi.Edificio.Architettura
Imports TERMOLOG.Archivi.Edificio.Climatizzazione.Riscaldamento.Emissione
Imports TERMOLOG.Archivi.Edificio.Climatizzazione
Imports TERMOLOG.Archivi.Edificio.Climatizzazione.Riscaldamento.Regolazione
Imports TERMOLOG.Solare
Imports TERMOLOG.ServiceConversionFactor
Imports TERMOLOG.Archivi.PontiTermici

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The seven AdvTree column headers are only declared here; nothing in this declaration ties
    ''' them to a tree or sets their order.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelEdificio As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelGeo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelGeo As System.Windows.Forms.Panel
    Friend WithEvents PanelUI As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelGeoUI As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelGeoUI As System.Windows.Forms.Panel
    Friend WithEvents PanelClima As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents PanelTempiCaldaia As System.Windows.Forms.Panel
    Friend WithEvents chkTempiCentrale As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' The grid sits beside chkTempiCentrale and LinkLabelTempiStandard. The designer attribute on
    ''' the class marks these fields as generated, so hand edits to them may be overwritten.
    ''' </summary>
    Friend WithEvents gridTempiCentrale As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents LinkLabelTempiStandard As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Sixteen combo items are declared individually, ComboItem1 through ComboItem16, rather than
    ''' as a collection.
    ''' </summary>
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents txtWarn52016 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtWarn520162 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelHQhr As System.Windows.Forms.Panel

#Region "Properties"
    ''' <summary>
    ''' At class level Dim means Private, so this field and those below are visible only inside
    ''' ctrZone.
    ''' </summary>
    Dim pEsci As Boolean

    Dim okDiagnosi As Boolean
    ''' <summary>
    ''' One declaration creates two separate fields of the same type, and both start as Nothing.
    ''' </summary>
    Dim CtrRiepilogoEdifici1, CtrRiepilogoEdifici2 As ctrRiepilogoEdifici
    ''' <summary>
    ''' The list stays Nothing until it is assigned, so it must be created before items are added or
    ''' it is enumerated.
    ''' </summary>
    Dim pGUIDZONE As List(Of String)
    Dim pDiagnosi As TERMOLOG.Archivi.DIAGNOSI.clDiagnosi
    Dim pProgettoCorrente As TERMOLOG.Archivi.clProgetto

    Dim pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Dim pGUIDEI As String
    Dim pFolderTemp As String
    Dim ZoneRiscaldate_INV As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Starts at 0 until assigned, as do TProgettoINV and TProgettoEST.
    ''' </summary>
    Dim T_Est As Double


    ''' <summary>
    ''' Composite format string with two placeholders written next to each other. For example,
    ''' String.Format(cTesto, "a", "b") gives a line break followed by "ab" inside a gray font tag.
    ''' </summary>
    Private Const cTesto As String = "<br/><font color=""Gray"">{0}{1}</font>"
    Property TProgettoINV As Double
    Property TProgettoEST As Double

    ''' <summary>
    ''' Auto-property holding a DotNetBar ComboBoxItem reference; it is Nothing until a caller
    ''' assigns one.
    ''' </summary>
    Property cmbEI As DevComponents.DotNetBar.ComboBoxItem

    Property GUID_CERTIFICAZIONE As String


#End Region
End Class
