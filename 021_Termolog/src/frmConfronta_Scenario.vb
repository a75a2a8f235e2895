' Designer-generated half of a Windows Forms screen built on RensaTra.LogicalForm. It declares the
' menu items, panels, buttons and text boxes as fields, together with the editing state for a
' Scenario taken from a Scenari collection. Dispose releases the designer's component container
' before the base form is disposed.
Imports TERMOLOG.Archivi.Certificazione
Imports LibraryEvidenzia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True) and only when
            ' it exists, so the finalizer path never touches managed objects.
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
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new control
    ''' to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents SostituzioneDiGeneratoreCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneDiFinestraToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BACSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColonninaDiRicaricaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PanelComputo As Panel
    Friend WithEvents btnComputoCostoFissoStrutture As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCostoFissoStrutture As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label106 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents AltroProgettoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnSelezionaSuperbonus As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSelezionaClassico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelBottom As Panel
    Friend WithEvents ToolStripLabelScenario As ToolStripLabel
    Friend WithEvents PanelDescrizione As Panel
    Friend WithEvents PanelNome As Panel
    Friend WithEvents txtDescrizioneSostituzione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelPrincipale As Panel
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSpotlight As DevComponents.DotNetBar.ButtonX
    Friend WithEvents RistrutturazioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CentralizzatoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DemolizioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelHelp As Panel
    Friend WithEvents PannelloFotovoltaicoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BarriereArchitettonicheToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Public, unlike the neighbouring Friend fields, so code outside the assembly can reach this
    ''' menu item and its events.
    ''' </summary>
    Public WithEvents SostituzioneDiCoperturaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RistrutturazioneImpiantoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PanelMateriali_Aggiorna As Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Public WithEvents btnAggiungiIntervento As DevComponents.DotNetBar.ButtonX


    Private Property pAggiungiElemento As Boolean

    ''' <summary>
    ''' Shadows hides any same-named base member, so code holding the form as a LogicalForm reads
    ''' the base member, not this one.
    ''' </summary>
    Public Shadows Property pModificato As Boolean
    Public Shadows Property pIndiceSel As Integer 'Riga della grid selezionata

    ''' <summary>
    ''' Defaults to False until set.
    ''' </summary>
    Private pDaMappaInterattiva As Boolean

    Public Property IDSostituzioneSelezionata As Integer
    Public Property Scenario As Scenario
    'Scenari totali e scenario che entriamo ad edittare
    Public Property Scenari As Scenari


    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this object's events.
    ''' </summary>
    Private SpotLights As SpotLights
    Public WithEvents ctrSpot As ctrSpotLight
End Class
