' Declares the child controls of a Windows Forms user control (panels, table layouts, labels, tip
' boxes, lock toggles, text boxes, a combo box, an expandable panel and an embedded
' ctrGEN_DatiIntervento), plus private references to an Edificio, a clProgetto and a
' cl_CentraleTermica, a modification flag and a public generator instance. Every control field is
' declared WithEvents, so methods with Handles clauses can attach to its events.
Imports TERMOLOG.Archivi
Imports RensaTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This is the usual Windows Forms holder for non-visual components, and it stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new control to it moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents PanelCheckF2 As Windows.Forms.Panel
    Friend WithEvents tipArchivioGeneratori As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tip31 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelPotenzaNominale As Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelPn_B2Nominale As Windows.Forms.Panel
    Friend WithEvents PanelPnEta_B2Nominale As Windows.Forms.Panel
    Friend WithEvents PanelPotenzaIntermedia As Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelPn_B2Intermedia As Windows.Forms.Panel
    Friend WithEvents PanelPnEta_B2Intermedia As Windows.Forms.Panel
    Friend WithEvents PanelPotenzeAusiliariHW As Windows.Forms.Panel
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents PanelProspetto31W As Windows.Forms.Panel
    Friend WithEvents lockPn_Semp As RensaTra.Controlli.LogicalLock
    Friend WithEvents lockB3_ficn As RensaTra.Controlli.LogicalLock
    Friend WithEvents tblPotenzeAusiliari As Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelPnFocolare As Windows.Forms.Panel
    Friend WithEvents PanelPnMinFocolare As Windows.Forms.Panel
    Friend WithEvents PanelPnRifFocolare As Windows.Forms.Panel
    Friend WithEvents PanelPotenzeAusiliariWbrmin As Windows.Forms.Panel
    Friend WithEvents PanelPotenzeAusiliariWbr As Windows.Forms.Panel
    Friend WithEvents lockB3_Eta As RensaTra.Controlli.LogicalLock
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents lockPn As RensaTra.Controlli.LogicalLock
    Friend WithEvents cmbSempAtmoAriaSoff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents PanelPnSempEtaS As Windows.Forms.Panel
    Friend WithEvents Label35 As Windows.Forms.Label
    Friend WithEvents txtEtaS_Semp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelCondensazioneEtaS As Windows.Forms.Panel
    Friend WithEvents Label46 As Windows.Forms.Label
    Friend WithEvents txtB3_EtaS As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelPnB2EtaS As Windows.Forms.Panel
    Friend WithEvents Label55 As Windows.Forms.Label
    Friend WithEvents txtB2_EtaS As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento
    Friend WithEvents ExpandablePanelCircuiti As DevComponents.DotNetBar.ExpandablePanel

    ''' <summary>
    ''' The Global prefix resolves the name from the root namespace, so the nested Edificio.Edificio
    ''' path cannot bind to a closer match brought in by the imports.
    ''' </summary>
    Private Edificio As Global.TERMOLOG.Archivi.Edificio.Edificio

    Private progettoCorrente As clProgetto

    ''' <summary>
    ''' The field is public, so outside code can read or replace the generator instance directly,
    ''' with no notification to this control.
    ''' </summary>
    Public istanzaGeneratore As clGeneratore_Gas_CombustibileFossile

    ''' <summary>
    ''' A Boolean field starts as False until code sets it.
    ''' </summary>
    Private pModificato As Boolean


    ''' <summary>
    ''' The field is private and Nothing until assigned, so any use before assignment must allow for
    ''' that.
    ''' </summary>
    Private centrale As cl_CentraleTermica

End Class
