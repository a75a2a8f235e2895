' Declares part of a Windows Forms user control. It has a Dispose override, child controls for
' zone emission, regulation and water or air distribution, some Boolean flags, selection fields
' and public events. The child controls are declared WithEvents, so methods in other parts of this
' partial class can handle their events with Handles clauses.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Funzioni
Imports TERMOLOG.Solare
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports RensaTra
Imports TERMOLOG.Moduli
Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True) and only
            ' if it was created, so a finalizer-driven call never touches other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

#Region "Sistemi Impiantisitici"
#End Region
#Region "Zone"
    Friend WithEvents CtrZONA_Emissione1 As ctrZONA_Emissione_RAFF
    Friend WithEvents CtrZONA_Emissione2 As ctrZONA_Emissione_RAFF
    Friend WithEvents CtrZONA_Regolazione1 As ctrZONA_Regolazione_RAFF
    Friend WithEvents CtrZONA_Regolazione2 As ctrZONA_Regolazione_RAFF

    ' impianto distribuzione
    Friend WithEvents CtrIMPIANTO_Distribuzione_C_Acqua1 As ctrIMPIANTO_Distribuzione_C_Acqua
    Friend WithEvents CtrIMPIANTO_Distribuzione_C_Acqua2 As ctrIMPIANTO_Distribuzione_C_Acqua
    Friend WithEvents CtrIMPIANTO_Distribuzione_Aria1 As ctrIMPIANTO_Distribuzione_Aria
#End Region
#Region "Nodi"
    Dim pNodoDopoCancellazione As DevComponents.AdvTree.Node
#End Region

#Region "Liste di appoggio"


#End Region


    Dim pAntiLoop As Boolean

    ''' <summary>
    ''' This flag is public, so code that hosts the control can read or set it directly.
    ''' </summary>
    Public pEsci As Boolean

    Dim pEmissioneRAM_Selezionata As Boolean
    Dim pRegolazioneRAM_Selezionata As Boolean
    Dim pDistribuzioneAcquaRAM_Selezionata As Boolean
    Dim pDistribuzioneAriaRAM_Selezionata As Boolean

    Dim owner As Form

#Region "***Novita 2014.0.0"
    ''' <summary>
    ''' Both selection fields are public and can be assigned from outside before the control uses
    ''' them.
    ''' </summary>
    Public IdZonaSelezionata As Integer
    Public guid_edificioSelezionato As String

#End Region

    Private pSecondaRamificazione As cl_Ramificazione_C

#Region "Sistemi Impiantistici"

    Friend WithEvents ctrCollSI As ctrSI_Connessioni

    ''' <summary>
    ''' Hosting code can subscribe to these public events with AddHandler or a WithEvents field.
    ''' </summary>
    Public Event NuovoSI As NuovoSIEventHandler
    Public Event NuovoSITutto As NuovoSITuttoEventHandler
    Public Event ModificaSI As ModificaSIEventHandler
    Public Event EliminaSI As EliminaSIEventHandler
    Public Event OpzioniCalcoloSI As OpzioniCalcoloSIEventHandler
    Public Event GoToElement As GoToElementEventHandler

#End Region
End Class
