Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi.Edificio
Imports TERMOLOG.Computi.Elementi
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.FunzioniVarieFree
Imports TERMOLOG.Strumenti.MODULI_GENERALI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added no non-visual components. When
            ' disposing is False the call comes from the finalizer, and managed objects must not
            ' be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base control still frees its window handle and child controls
            ' even if disposing the components container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents Label9 As Label

    ''' <summary>
    ''' Public field that any caller can write; it starts as False.
    ''' </summary>
    Public ChiestoAncheRaff As Boolean

    Dim Tipo_GENH_selezionato_idronico As Integer

    ' V2022-00
    'End V2022-00

    Public servizio_GENH_selezionato_idronico As Integer

    Dim Tipo_GENH_selezionato_diretto As Integer

    Dim Tipo_GENH_selezionato_aeraulico As Integer

#Region "PROPRIETA"

    ''' <summary>
    ''' Auto-properties with no initial value, so both start as False.
    ''' </summary>
    Public Property Combinata As Boolean

    Public Property SoloH As Boolean

    ''' <summary>
    ''' Flag che indica se l'impianto riscalda anche per differenza
    ''' </summary>
    ''' <remarks>Vale false per default - se true c'è almeno un corpo scaldante in caso di impianto in comune</remarks>
    Public Misto As Boolean

    ''' <summary>
    ''' These zone lists are not created in their declarations and stay Nothing until assigned.
    ''' </summary>
    Private ZoneAttive_idronico As List(Of Integer)
    Private ZoneAttive_aria As List(Of Integer)
    Private ZoneAttive_diretto As List(Of Integer)

#End Region


#Region "VARIABILI PUBBLICHE"

    ''' <summary>
    ''' lista che contiene per ogni CE(indice in lista = indice CE) la FIE
    ''' </summary>
    Private FieDesRadiatore As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' Public field that any caller can write; it starts as False.
    ''' </summary>
    Public nonDaiWarning As Boolean

#End Region

#Region "VARIABILI PER PDC_update Flag 13447"

#End Region

#Region "VARIABILI PRIVATE"

    ''' <summary>
    ''' Both start at 0 until assigned.
    ''' </summary>
    Private pIndice As Integer
    Private pIndiceMax As Integer

#End Region


End Class
