' Designer-side part of a Windows Forms user control, holding its child controls, three fixed
' prompt messages, its calculation, check, scenario and certification state, and the events it
' raises to its host. Dispose frees the designer's component container first and then the base
' control.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi

Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base UserControl is disposed even if freeing the components
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True) and only
            ' if the designer created it.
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
    ''' Most balloon controls come in pairs, one plain and one with the 90 suffix, so a change to
    ''' one usually needs the same change to its twin.
    ''' </summary>
    Friend WithEvents PanelAssistenteVirtuale90 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelAssistenteVirtualeVero90 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblAssistenteContaNonVer90 As System.Windows.Forms.Label
    Friend WithEvents PanelAssistenteVirtualeFumetto As System.Windows.Forms.Panel
    Friend WithEvents lblFumetto As System.Windows.Forms.Label
    Friend WithEvents PanelAssistenteVirtualeFumetto90 As System.Windows.Forms.Panel
    Friend WithEvents lblFumetto90 As System.Windows.Forms.Label
    Friend WithEvents btnChiudiFumetto As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnChiudiFumetto90 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnFum As System.Windows.Forms.Button
    Friend WithEvents btnFum90 As System.Windows.Forms.Button

    ''' <summary>
    ''' Fixed messages for three cases: a check already passed, all checks passed, and checks not
    ''' yet calculated.
    ''' </summary>
    Private Const promptAssVer As String = "Hai già superato questa verifica. Spostati su una verifica non superata, ti aiuto a correggerla"
    Private Const promptVerOK As String = "Ottimo lavoro, hai superato tutte le verifiche!"
    Private Const promptVerND As String = "Non hai fatto il calcolo delle verifiche. Clicca sul pulsante Verifica qui in alto."

    Private clDetrazioni As clIstanzaDetrazioni

    Private IstanzaCalcolo As VerificheDiLegge.clCalcolaVerificheDiLegge_Detrazioni

    ''' <summary>
    ''' Reference fields such as these dictionaries stay Nothing until assigned, so any use must
    ''' come after they are set.
    ''' </summary>
    Private IstanzaVerifiche90 As Dictionary(Of String, VerificheDiLegge.clVerificheLegge90)
    Private IstanzaVerificheCENED2 As VerificheDiLegge.clVerificheLeggeCENED2
    Private IstanzaVerifiche As VerificheDiLegge.clVerificheLeggeDetrazioni
    Private RisultatiCertificazione As Dictionary(Of String, Archivi.clCertificazione_OUTPUT)

    Private pScenari As Archivi.Certificazione.Scenari
    Private pScenarioCollettivo As Archivi.Certificazione.Scenario
    Private nomeDB As String

    Private progInterventoProgetto As Archivi.clProgetto

    ''' <summary>
    ''' Starts as False, like any Boolean field.
    ''' </summary>
    Private RicalcolaDispersioni As Boolean

    Private btrxZNR As Dictionary(Of Integer, Tuple(Of Double, Double))

    ''' <summary>
    ''' CalcolaDispersioni and CambiateOpzioniProgetto use the standard EventHandler signature,
    ''' while the other events use their own delegate types.
    ''' </summary>
    Public Event CalcolaDispersioni As EventHandler

    Public Event SelezionatoTab As SelezionatoTabEventHandler


    Public Event CambiateOpzioniProgetto As EventHandler

    Public Event VaiErrore As VaiErroreEventHandler

    Public Event RicaricaRisultati As RicaricaRisultatiEventHandler

End Class
End Namespace
