' Part of a heat-pump user control that reports whether its data has changed and derives the
' pump's operating type, fluid and source from the current combo box text. The dirty flag combines
' a change listener, a local flag and a nested documents control, and the enum properties read the
' combo boxes on every access.
Imports System.ComponentModel
Imports RensaTra.Controlli
Imports System.Data.SqlServerCe
Imports Syncfusion
Imports TERMOLOG
Imports TERMOLOG.Archivi.clPompaDiCalore
Imports TERMOLOG.Archivi.Tabelle.Tabella_PompaDiCaloreTableAdapters

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    Private WithEvents RadioButtonFCopDichiarato As System.Windows.Forms.RadioButton
    Private WithEvents btnOpzioniPU As DevComponents.DotNetBar.ButtonX
    Private WithEvents PanelRISC_PotenzeCalcolo_scelta As System.Windows.Forms.Panel
    Private WithEvents RadioButtonCalcoloSemplificato As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonCalcoloAnalitico As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonCalcolo14825 As System.Windows.Forms.RadioButton

    Private WithEvents dataListener As DataChangeListener

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Until the listener is assigned, the control reports no changes, even if pModificato
            ' is set.
            If dataListener Is Nothing Then Return False
            ' Any one of the three sources being True marks the control as modified.
            Return (dataListener.IsDataChanged OrElse pModificato OrElse CtrGEN_DatiAggiuntiviDocumenti1.Modificato)
        End Get
    End Property

    Private ReadOnly Property TipoFunz() As E_FonteEnergia_Fluido
        Get
            Return FonteEnergia_Fluido_Da_String_a_Enum(cmbTipologia.Text)
        End Get
    End Property

    Public ReadOnly Property Fluido() As E_FluidoPompa
        Get
            Select Case TipoFunz
                ' The three types ending in Aria give air; every other value returned by the
                ' conversion gives water.
                Case E_FonteEnergia_Fluido.Aria_Aria, E_FonteEnergia_Fluido.Acqua_Aria, E_FonteEnergia_Fluido.Terreno_Aria : Return E_FluidoPompa.x_aria
                Case Else : Return E_FluidoPompa.x_acqua
            End Select
        End Get
    End Property

    Public ReadOnly Property Sorgente() As E_FonteEnergia
        Get
            ' Nothing is cached, so each read reflects the source combo box's current selection.
            Return FonteEnergia_Da_String_a_Enum(cmbSorgenteFredda.Text)
        End Get
    End Property
End Class
