Imports RensaTra

Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class ctrRisultatiVerifiche
    Inherits System.Windows.Forms.UserControl
    Implements IRisultatiVerifiche

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when called from a finalizer, and other managed objects must not
            ' be touched then. components stays Nothing unless the designer added a non-control
            ' component, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose sits in Finally so it still runs when disposing the components
            ' container throws; skipping it would leave the control's window handle and child
            ' controls undisposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'DLGS 28
    'VERIFICA CONGRUITA
    'VERIFICA EMILIA
    'VERIFICA Piemonte
    'VERIFICA Rinnovabili

    'DLGS 199

    Private ListaVerifiche As Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
    ''' <summary>
    ''' Its result has the same shape as ListaVerifiche, one tile per check. That lets the built
    ''' dictionary stand in for the current one once the task completes.
    ''' </summary>
    Private TaskVerifiche As Task(Of Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica))

    ''' <summary>
    ''' RaiseEvent on these does nothing when the host has attached no handler, so raising them
    ''' needs no null check.
    ''' </summary>
    Public Event MostraDettagli As MostraDettagliEventHandler
    Public Event MostraAnalisi As MostraAnalisiEventHandler
    Public Event CambiataSelezione As CambiataSelezioneEventHandler

End Class
End Namespace
