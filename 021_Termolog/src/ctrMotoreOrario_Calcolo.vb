' Declares the designer-owned part of a user control: link labels, tab pages, combo boxes, panels
' and lines that the rest of the class lays out and handles. It also holds private grid objects
' for primary energy and for model calibration, four public events, and Boolean flags and a
' diagnosis reference. Dispose releases the designer's component container before the base control
' tears down.
Imports System.Web
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports RensaTra.Controlli
Imports RensaTra.RiferimentiNormativi.Umidita
Imports Microsoft.SqlServer.Server
Imports Syncfusion.Windows.Forms.Tools
Imports Termolog.Strumenti.Chart
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.SETTINGS
Imports TERMOLOG.ArchiviUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrMotoreOrario_Calcolo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True) and only
            ' when it was created; on the finalizer path managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls; assigning a new
    ''' instance to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents LinkSettimana As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkGiorno As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTutto As System.Windows.Forms.LinkLabel

    Friend WithEvents TabPageStat As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents cmbAsse1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAsse2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabPageTemperature As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LinkDaA As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageAdvSonda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageCalibrazione As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents LinkGgFreddo As LinkLabel
    Friend WithEvents LinkGgCaldo As LinkLabel
    Friend WithEvents LinkMeseFreddo As LinkLabel
    Friend WithEvents LinkMeseCaldo As LinkLabel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents TabPageFirmaEnergetica As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents lblDataCalcolo As Label
    Friend WithEvents btnCalendarioChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbZone As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PanelMaiCalcolato As Panel
    Friend WithEvents PanelZone As Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' These grid helpers are not WithEvents, so no Handles wiring applies, and each stays Nothing
    ''' until assigned.
    ''' </summary>
    Private Energia_Primaria As clGriglia_EnergiaPrimaria
    Private Calibrazione_Modello As clGriglia_CalibrazioneDiagnosi
    Private CalibrazioneComb1 As clGriglia_CalibrazioneDiagnosi
    Private CalibrazioneComb2 As clGriglia_CalibrazioneDiagnosi
    Private CalibrazioneComb3 As clGriglia_CalibrazioneDiagnosi

    ''' <summary>
    ''' If no handler is subscribed to one of these events, RaiseEvent does nothing.
    ''' </summary>
    Public Event creaControlloFirma As creaControlloFirmaEventHandler
    Public Event ricaricaFirma As ricaricaFirmaEventHandler
    Public Event MostraCalibrazione As MostraCalibrazioneEventHandler
    Public Event MostraBilancioEnergetico As MostraBilancioEnergeticoEventHandler

#Region "Properties"
    ''' <summary>
    ''' Auto-implemented Boolean properties like these start as False until set.
    ''' </summary>
    Public Property SiEnergie As Boolean

    Public Property SiStatT As Boolean

    Public Property SiStatE As Boolean

    Public Property SiGrafico As Boolean

    Public Property pNoGrafico As Boolean



    ''' <summary>
    ''' This is a public field rather than a property, so callers set it directly with no accessor
    ''' code; it defaults to False.
    ''' </summary>
    Public NoPrintOrExport As Boolean
#End Region

#Region "Private Property"


    ''' <summary>
    ''' Friend limits this flag to the same assembly; it starts False.
    ''' </summary>
    Friend Property Ready As Boolean
    ''' <summary>
    ''' This reference is Nothing until assigned.
    ''' </summary>
    Private pDiagnosi As clDiagnosi
#End Region

End Class
