' Declares part of a user control that keeps several child controls as event-bound fields, a 2015
' date range, two twelve-element arrays and a flag, and builds itself in its constructor.
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports Microsoft.Web.WebView2.WinForms
Imports TERMOLOG.Strumenti.Chart

Partial Public Class ctrMotoreOrario_Calcolo
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ChartJS_Diagrammi As TERMOLOG.Strumenti.Chart.ctrChartJS
    Public WithEvents Label4 As System.Windows.Forms.Label

#Region "Controlli"
    Private WithEvents ctrMotH_BilancioEnergie1 As ctrMotoreOrario_BilancioEnergetico
    Private WithEvents ctrMotoreOrario_StatP1 As ctrMotoreOrario_StatP
    Private WithEvents ctrMotoreOrario_StatT1 As ctrMotoreOrario_StatT
    Private WithEvents ctrMotoreOrario_Calibra1 As ctrMotoreOrario_Calibrazione
    Private WithEvents ctrMotoreOrario_GraficoSonda As ctrMotoreOrario_Sonda
    Public WithEvents ctrFirma1 As ctrFirmaOrario
#End Region

    Private pOldZona As String = ""

#Region "Costruttore"

    Public Sub New()
        InitializeComponent()
        ' initForm runs only after InitializeComponent has returned.
        initForm()
    End Sub

#End Region

#Region "Dichiarazione variabili"


    ''' <summary>
    ''' dateStart and dateEnd span 2015, from midnight on 1 January to midnight on 31 December.
    ''' </summary>
    Dim dateStart As DateTime = New DateTime(2015, 1, 1)
    Dim dateEnd As DateTime = New DateTime(2015, 12, 31)

    Dim visibilityGrafico As List(Of Boolean) = New List(Of Boolean)

    ''' <summary>
    ''' In Visual Basic, (11) is the upper bound, so indices run 0 to 11 and each array holds twelve
    ''' values.
    ''' </summary>
    Friend QH_nd(11) As Double
    Friend QC_nd(11) As Double

    Friend IgnoraEventiMotore As Boolean = False
#End Region

#Region "Evento condiviso con i grafici"
#End Region

End Class
