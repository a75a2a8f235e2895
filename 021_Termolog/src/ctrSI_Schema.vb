' Declares the designer-generated part of a user control: its components container, its disposal,
' and the controls it owns. These include a Syncfusion diagram and its model, a toolbar with a
' service combo and paging controls, a twelve-button table layout, and a context menu. The public
' events Elimina, VaiA and AggiungiCentrale let a host form react to actions on the control. The
' public IdZonaSelezionata field and three private integers hold selection and mouse-inspection
' state.
Imports System.Windows.Forms
Imports System.Drawing
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms.Diagram.Controls
Imports ionDocumentClassLibrary
Imports Syncfusion.Windows.Forms.Diagram.Constraints
Imports Termolog.ArchiviUI
Imports Syncfusion.Windows.Forms.Diagram.Serialization
Imports Termolog.Archivi
Imports Syncfusion.Windows
Imports Termolog.Strumenti.Icone
Imports DevComponents.DotNetBar
Imports Syncfusion.XPS
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports System.Timers
Imports Syncfusion.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components container
        ' throws, so the control's own handle and resources are still released.
        Try
            ' Managed components are released only on an explicit Dispose call, not from the
            ' finalizer path where disposing is False. The components container may be Nothing if
            ' no component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses. Assigning a new instance to
    ''' one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents Diagram1 As Syncfusion.Windows.Forms.Diagram.Controls.Diagram
    Friend WithEvents Model1 As Syncfusion.Windows.Forms.Diagram.Model
    Friend WithEvents PanelToolbarTop As System.Windows.Forms.Panel
    Friend WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMostra As System.Windows.Forms.Label
    ''' <summary>
    ''' Being a NumericUpDown, this control keeps its value within its Minimum and Maximum range.
    ''' </summary>
    Friend WithEvents txtNumElementiPerPagina As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnAggiungiImpianto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelTitoloTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    ''' <summary>
    ''' The twelve buttons btn1 to btn12 are declared as separate fields rather than an array, so
    ''' code must reference each one by name.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn9 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn8 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn12 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn11 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn10 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    ''' <summary>
    ''' The separators between menu items are fields too, so they can be shown or hidden along with
    ''' the items they separate.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DisattivaIlCircuitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiUnCircuitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VaiAllelementoSelezionatoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AttivaUnCircuitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents EliminaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents SpostaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator

#Region "Funzioni di menu"

    ''' <summary>
    ''' RaiseEvent on an event with no subscribers does nothing, so the control works even when no
    ''' host handles these events.
    ''' </summary>
    Public Event Elimina As EliminaEventHandler
    Public Event VaiA As VaiAEventHandler

#End Region

    Public Event AggiungiCentrale As AggiungiCentraleEventHandler
    ''' <summary>
    ''' This public field can be written by any caller and stays 0 until it is assigned.
    ''' </summary>
    Public IdZonaSelezionata As Integer

#Region "Declares per ispezionare cosa è sotto al mouse"
    ' ispezione di  cosa è sotto al mouse
    Private idMin As Integer
    ''' <summary>
    ''' Like idMin, these integers start at 0 until code assigns them.
    ''' </summary>
    Private idMax As Integer
    Private idCorrente As Integer
#End Region

End Class
