' Holds the state of a step-by-step wizard form built on the DotNetBar Wizard control. It declares
' one WizardPage field for each step, including archetype choice, main structure, dimensions,
' insulation, balcony, window, roof, flat roof, ground, corner, notes and boundary conditions. The
' ctrWizard_Archetipo fields are archetype buttons, and a FlowLayoutPanel, a wait panel and a
' BackgroundWorker sit beside them. Public properties give the form its project, location and mode
' flags, and PonteTermico holds the wizard's data. Dispose releases the components container
' before the base form cleans up.
Imports System.Windows.Forms

Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.PontiTermiciFEM.Imports_Export
Imports System.Math
Imports System.ComponentModel
Imports uc_ABACO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit dispose (disposing True), not from a
            ' finalizer, and only if the container was ever created.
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
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and the
    ''' binding follows whichever instance is assigned to the field.
    ''' </summary>
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageArchetipi As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageStrutturaPrincipale As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageCC As DevComponents.DotNetBar.WizardPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents WizardPageNote As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageDimensioniStruttura As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageIsolamentoStruttura As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageBalcone As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageSerramento As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageCopertura As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageTerreno As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents WizardPageZNR As DevComponents.DotNetBar.WizardPage
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPareteConPilastro As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnPareteDiversa As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnAngoloSporgente As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnAngoloDiverso As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPareteConSolaio As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPareteInterna As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPavimentoSuTerreno As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnSolaioBalcone As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPareteSerramento As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPareteCopertura As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnCompluvioDispluvio As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnPareteSerramentoCassonetto As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnImportaDXF As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents btnVelux As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents WizardPageAngolo As DevComponents.DotNetBar.WizardPage
    Friend WithEvents btnPareteCoperturaPiana As ctrWizard_Archetipo
    Friend WithEvents WizardPageCoperturaPiana As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageSerramentoScelta As DevComponents.DotNetBar.WizardPage

    ''' <summary>
    ''' These two collections are private, so the form's own code must fill them before any step
    ''' reads them.
    ''' </summary>
    Private Property leOpache As clCollezioneOpache
    Private Property iMateriali As clCollezioneMateriali

    'TRUE se stiamo inserendo il ponte termico per un edificio NON RESIDENZIALE
    Public Property pStabile As Boolean

    ''' <summary>
    ''' Declared As Double, so mixing them with integers gives floating-point results, e.g. an
    ''' Integer 3 times mille yields 3000.0.
    ''' </summary>
    Private Const cento As Double = 100.0
    Private Const mille As Double = 1000.0

    'TRUE quando stiamo modificando il progetto corrente
    Public Property Modifica As Boolean

    'tiene conto del tipo di utilizzo
    '   caso di CERTIFICATORE
    '   va inibita la parte della creazione dell'archivio elementi...durante l'inseriemto (modifica) del ponte_
    '   Caso di COMPILA.EXE
    '   inibisco il "toro"
    Public Property AvviatoDaProgettistaOCertificatore As Boolean

    'conterrà tutti i dati inseriti nel wizard
    Public Property PonteTermico As PonteTermicoFEM

    ''' <summary>
    ''' Private backing string with no initializer, so it stays Nothing until the form assigns it.
    ''' </summary>
    Private _nomeDB As String

    ''' <summary>
    ''' Callers set this project reference from outside, and it is Nothing until they do.
    ''' </summary>
    Public Property ProgettoCorrente() As TERMOLOG.Archivi.clProgetto

    ''' <summary>
    ''' The location strings default to Nothing, and DatiClimaticiProvincia defaults to False, until
    ''' a caller sets them.
    ''' </summary>
    Public Property Comune() As String
    Public Property CAP() As String
    Public Property Provincia() As String
    Public Property DatiClimaticiProvincia() As Boolean

    ''' <summary>
    ''' Private flag that is False when the form is created; only the form's own code can change it.
    ''' </summary>
    Private pEsci As Boolean

End Class
