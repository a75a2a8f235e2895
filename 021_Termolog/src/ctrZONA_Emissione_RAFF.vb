' Designer-maintained half of a user control: it declares the panels and buttons, a component
' container released on dispose, fields holding a zone, a branching object and a system type, and
' five events that subscribers can handle for moving next or previous and for the three copy
' actions.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrZONA_Emissione_RAFF
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base class disposes its handle even if releasing the
        ' components throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCopiaTerminaliDa As ToolStripButton
    Friend WithEvents PanelNav As Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel4 As Panel
    Friend WithEvents btnCopia_SistemaEmissione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents btnCopia_aUX As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents btnCopia_Terminali As DevComponents.DotNetBar.ButtonX

    Private pModificato As Boolean

    Private pZonaConLocali As Edificio.clZonaRiscaldata_11300
    Private pRamificazioneC As cl_Ramificazione_C
    Private pTipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

    Private pSkippaSalvaTerminali As Boolean

#Region "EVENTI"
    ''' <summary>
    ''' Each event's signature comes from its named delegate type, and handlers attach through
    ''' RaiseEvent/AddHandler or WithEvents.
    ''' </summary>
    Public Event Prossimo As ProssimoEventHandler

    Public Event Precedente As PrecedenteEventHandler

    Public Event Copia_SistemaEmissione As Copia_SistemaEmissioneEventHandler

    Public Event Copia_Aux As Copia_AuxEventHandler

    Public Event Copia_Terminali As Copia_TerminaliEventHandler

#End Region
End Class
