' Designer-side partial of a UserControl that holds the control's disposal logic, a panel and
' label, the current decree value, a dictionary of ctrVerificaDetrazione controls keyed by
' VERIFICHE_DETRAZIONE values, a task that yields such a dictionary, and three public events.
Imports RensaTra.Progressbar
Imports RensaTra.SharedireController
Imports Syncfusion.XlsIO
Imports Termolog.Archivi.clProgetto
Imports System.Threading.Tasks
Imports LibraryEvidenzia

Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrRisultatiDetrazioni
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelNoRisultati As Panel
    Friend WithEvents lblNoVerifiche As Label

    Private DecretoCorrente As TERMOLOG.Archivi.clProgetto.eDECRETO
    ''' <summary>
    ''' A Dictionary holds at most one ctrVerificaDetrazione per VERIFICHE_DETRAZIONE key.
    ''' </summary>
    Private ListaVerifiche As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)
    ''' <summary>
    ''' Produces a dictionary of the same type as ListaVerifiche.
    ''' </summary>
    Private TaskVerifiche As Task(Of Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione))

    Public Event MostraDettagli As MostraDettagliEventHandler
    Public Event MostraAnalisi As MostraAnalisiEventHandler
    Public Event CambiataSelezione As CambiataSelezioneEventHandler

End Class
End Namespace
