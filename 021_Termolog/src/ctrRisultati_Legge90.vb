' Designer-side part of a Windows Forms user control: it releases the component container on
' disposal and declares the child controls, public events and private fields that the rest of the
' class relies on.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG_DLL
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Imports Microsoft.Win32
Imports System.Data.SqlClient

Imports FontStyle = System.Drawing.FontStyle
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports System.Runtime.ConstrainedExecution
Imports Syncfusion.GridExcelConverter
Imports System.Security.Cryptography
Imports Syncfusion.Grid.Base
Imports ICSharpCode.SharpZipLib
Imports Newtonsoft
Imports Syncfusion.CompoundDocumentFormat.Implementation
Imports Syncfusion.Drawing
Imports Syncfusion.DocIO.DLS.XML
Imports Syncfusion.CompoundFile.XlsIO.Indexing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrRisultati_Legge90
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base class Dispose still runs if releasing the component
        ' container throws.
        Try
            ' Components are released only on explicit disposal, and the step is skipped when the
            ' container was never created.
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
    ''' WithEvents lets methods attach to these labels' events through Handles clauses.
    ''' </summary>
    Friend WithEvents llAvantiHead As LinkLabel
    Friend WithEvents llIndietroHead As LinkLabel


    ''' <summary>
    ''' Raising an event with no subscribers does nothing, so each RaiseEvent is safe without a
    ''' subscriber check.
    ''' </summary>
    Public Event RiattivaCalcolaAutomatico As RiattivaCalcolaAutomaticoEventHandler
    Public Event EseguiCalcolo As EseguiCalcoloEventHandler
    Public Event RicaricaRisultati As RicaricaRisultatiEventHandler
    Public Event GoToPos As GoToPosEventHandler
    Public Event RicaricaRisultatiNew As RicaricaRisultatiNewEventHandler

    ''' <summary>
    ''' A private Boolean starts as False until code sets it.
    ''' </summary>
    Private pEsci As Boolean
    Friend WithEvents ctrRisultati_Consip1 As ctrRisultati_Consip


    ''' <summary>
    ''' Not declared WithEvents, so Handles clauses cannot bind to its events, and handlers would
    ''' need AddHandler.
    ''' </summary>
    Private ctrInfoWarnErr As ctrInfoWarningErrori



End Class 'ctrRisultati_Legge90
