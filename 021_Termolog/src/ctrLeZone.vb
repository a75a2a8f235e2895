Imports TERMOLOG.Termolog.Utility
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio.UI
Imports TERMOLOG.Archivi.Edificio

Imports System.ComponentModel

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ElementStyle4 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle5 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents Panel_Registra_Annulla As System.Windows.Forms.Panel
    Friend WithEvents butANNULLA As System.Windows.Forms.Button
    Friend WithEvents butREGISTRA As System.Windows.Forms.Button
    Friend WithEvents PanelPrincipale As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopiaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncollaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEspandiSoloSelezione As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NuovaUnitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovaZonaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoLocaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovaConfinanteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoEdificioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents cmbOrdinamento As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblOrdinamento As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SeparatorOrdinamento As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFiltro As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents EdificiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitàImmobiliariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoneClimatizzateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelFiltro As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

#Region " Eventi "

    Public Event vaiAIG As vaiAIGEventHandler

#Region "Copia Incolla"
    Public Event EliminaSelezione As EliminaSelezioneEventHandler
    Public Event DuplicaSelezione As DuplicaSelezioneEventHandler

#End Region

    ''' <summary>
    ''' Raising Registra or Annulla with no subscriber does nothing, so saving and cancelling take
    ''' effect only when the host handles both events.
    ''' </summary>
    Public Event Registra As RegistraEventHandler 'da implementare da parte del chiamante ...
    Public Event Annulla As AnnullaEventHandler 'da implementare da parte del chiamante ...
    ''' <summary>
    ''' Evento generato dalla pressione dele tasto Nuovo. Alla ricezione di questo evento, il 
    ''' chiamante dovrà modificare la visibilità dei tasti Registra e Annulla, 
    ''' rendendoli entrambi visibili
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Nuovo As NuovoEventHandler
    Public Event Aggiorna As AggiornaEventHandler
    ''' <summary>
    ''' Evento generato quando viene selezionato un nodo di tipo UI. Alla ricezione di questo evento, il 
    ''' chiamante dovrà rendere visibili i pulsanti Registra e Annulla.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Selezionata_UI As Selezionata_UIEventHandler
    ''' <summary>
    ''' Evento generato quando viene selezionato un nodo di tipo Edificio. Alla ricezione di questo evento, il 
    ''' chiamante dovrà rendere visibili i pulsanti Registra e Annulla.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Selezionata_Edificio As Selezionata_EdificioEventHandler
    ''' <summary>
    ''' Evento generato quando viene selezionato un nodo di tipo ZR. Alla ricezione di questo evento, il 
    ''' chiamante dovrà rendere visibili i pulsanti Registra e Annulla.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Selezionata_Zona As Selezionata_ZonaEventHandler
    ''' <summary>
    ''' Evento generato quando viene selezionato un nodo di tipo Locale. Alla ricezione di questo evento, il 
    ''' chiamante dovrà rendere visibili i pulsanti Registra e Annulla.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Selezionato_Locale As Selezionato_LocaleEventHandler
    ''' <summary>
    ''' Evento generato quando viene selezionato un nodo di tipo ZNC. Alla ricezione di questo evento, il 
    ''' chiamante dovrà rendere visibili i pulsanti Registra e Annulla.
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Selezionata_ZonaNON As Selezionata_ZonaNONEventHandler
    Public Event Selezionata_CollezioneZoneR As Selezionata_CollezioneZoneREventHandler
    Public Event Selezionata_CollezioneZoneNR As Selezionata_CollezioneZoneNREventHandler


#End Region

#Region " Dichiarazioni "
    ''' <summary>
    ''' Comprende tutti gli elementi copiati.
    ''' Dovrà essere riempita dal chiamante.
    ''' </summary>
    ''' <remarks></remarks>
    Public ListaZoneCopiate As List(Of Archivi.Edificio.clZonaRiscaldata_11300)
    ''' <summary>
    ''' Like ListaZoneCopiate, these copy lists are declared without New, so they stay Nothing until
    ''' assigned. ListaUICopiate and ListaEDCopiate hold strings rather than objects.
    ''' </summary>
    Public ListaZoneNonCopiate As List(Of clZonaConfinante)
    Public ListaUICopiate As List(Of String)
    Public ListaEDCopiate As List(Of String)

    Private pInCreazione As Boolean
    Private dizionarionomiZR As Dictionary(Of String, String)
    Private dizionarionomiZNR As Dictionary(Of String, String)
    Private pModificataAperturaChiusuraZone As Boolean

#End Region

#Region " Proprietà "


    Private AntiLoop As Boolean
    Private pLastGUIDNodo As String
    Public pEsci As Boolean

    ''' <summary>
    ''' These are public fields, not properties, so setting one from outside raises no event and
    ''' runs no code in the control.
    ''' </summary>
    Public Id_ElementoSelezionato As Integer

    Private pStileBoldConBordo As DevComponents.DotNetBar.ElementStyle
    Private pStileBoldSenzaBordo As DevComponents.DotNetBar.ElementStyle

    Private nodeSorter As TERMOLOG.Archivi.NodeSorter_Cell

#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on the Dispose() path, not from the finalizer, because
            ' on that path the managed objects they hold may already have been finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base UserControl still releases its window handle and child
            ' controls even when disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
