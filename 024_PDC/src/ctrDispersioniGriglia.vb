' Designer-generated half of a user control that declares its child controls, the Avanti and
' Indietro events, and private lookup tables keyed by string or integer, alongside a disposal
' override that releases its component container.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False,
            ' or no container was created, this step is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CtrPannelloConBordo1 As PDC.ctrPannelloConBordo
    Friend WithEvents CtrPannelloConBordo2 As PDC.ctrPannelloConBordo
    Friend WithEvents PanelFoglio As System.Windows.Forms.Panel

    Public Event Avanti As AvantiEventHandler
    Public Event Indietro As IndietroEventHandler
    Private pNascondi As Dictionary(Of String, List(Of Integer))
    Private pAutocomp As Dictionary(Of Integer, Specialized.StringCollection)
    Private ptMD As Point
    Private pPreset As Dictionary(Of String, List(Of Tuple(Of Integer, String)))
    Private pConstraint As Dictionary(Of String, List(Of Tuple(Of Integer, String)))
    ''' <summary>
    ''' Each rule entry carries two integer and string pairs, where the preset and constraint tables
    ''' hold only one.
    ''' </summary>
    Private pRules As Dictionary(Of String, List(Of Tuple(Of Integer, String, Integer, String)))

    ''' <summary>
    ''' Auto-implemented flag that starts as False until it is set.
    ''' </summary>
    Public Property Modificato As Boolean
    Friend WithEvents CtrSelettoreStrutture1 As TERMOLOG.Archivi.ctrSelettoreStrutture
    Private pLastCartella As String
End Class
