' Exposes the heat pump control's current settings as read-only properties, computed on demand
' from its combo boxes. Type, fluid and cold source come from the combo boxes' displayed text
' through clPompaDiCalore conversion functions. The hot sink type and the ground check come from
' selection indexes instead. Unsaved changes are reported by combining a data change listener, a
' local flag and the additional documents sub-control.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Solare
Imports RensaTra.Controlli
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.PontiTermici.ClassiOutputProgetto
Imports TERMOLOG.Strumenti.Utility
Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    Private WithEvents cmbSorgenteFredda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTipoPozzoCaldo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents PanelCC_scelta As System.Windows.Forms.Panel
    Private WithEvents RadioButtonCcDichiarato As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonFCopDichiarato As System.Windows.Forms.RadioButton
    Private WithEvents btnOpzioniPU As DevComponents.DotNetBar.ButtonX
    Private WithEvents PanelRISC_PotenzeCalcolo_scelta As System.Windows.Forms.Panel
    Private WithEvents RadioButtonCalcoloSemplificato As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonCalcoloAnalitico As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonCalcolo14825 As System.Windows.Forms.RadioButton
    Private WithEvents PanelTerrenoScelta As Panel
    Private WithEvents RadioButtonTemperatureSorgenteFredda As RadioButton
    Private WithEvents RadioButtonTerreno As RadioButton

    Public Event Energia_Cambiata As Energia_CambiataEventHandler
    Public Event Accumulo_Cambiato As Accumulo_CambiatoEventHandler
    Private WithEvents dataListener As DataChangeListener

    Public ReadOnly Property Modificato As Boolean
        Get
            ' Without a listener the result is False, and the documents sub-control is not
            ' consulted at all.
            If dataListener Is Nothing Then Return False
            ' The double negation reduces to IsDataChanged OrElse pModificato, so either one, or a
            ' modified documents sub-control, makes the result True.
            Return Not (Not dataListener.IsDataChanged AndAlso Not pModificato) OrElse CtrGEN_DatiAggiuntiviDocumenti1.Modificato
        End Get
    End Property
    Private ReadOnly Property TipoFunz As TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido
        Get
            ' The value is parsed from the displayed text, so the combo items must match the
            ' strings the conversion accepts.
            Return TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_String_a_Enum(cmbTipologia.Text)
        End Get
    End Property
    Public ReadOnly Property Fluido As TERMOLOG.Archivi.clPompaDiCalore.E_FluidoPompa
        Get
            Select Case TipoFunz
                ' These three types yield x_aria; every other value, including whatever an
                ' unrecognised text converts to, yields x_acqua.
                Case TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua
                    Return TERMOLOG.Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                Case Else
                    Return TERMOLOG.Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
            End Select
        End Get
    End Property
    Public ReadOnly Property TipoPozzoCaldo As Integer
        Get
            ' Returns -1 when no item is selected.
            Return cmbTipoPozzoCaldo.SelectedIndex
        End Get
    End Property
    Public ReadOnly Property Sorgente As TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia
        Get
            Return TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_String_a_Enum(cmbSorgenteFredda.Text)
        End Get
    End Property

    Public ReadOnly Property pdcTerreno As Boolean
        Get
            ' Depends on the order of the items: index 4 or higher gives True, index 3 gives
            ' False, and no selection (-1) gives False.
            Return cmbTipologia.SelectedIndex >= 4
        End Get
    End Property

End Class
