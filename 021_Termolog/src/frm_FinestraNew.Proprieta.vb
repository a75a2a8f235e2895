' Declares part of the form's state: label controls, a spotlight control, a data-change listener,
' flags, the building and window-template references, and a read-only property that turns the MiTE
' combo selection into a category enum.
#Region "Imports"
Imports Termolog.Archivi
Imports Termolog.Archivi.Dispersioni
Imports Termolog.Strumenti
Imports Termolog.Servizi

#End Region

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    Public WithEvents Label129 As Label
    Public WithEvents Label128 As Label
    Public WithEvents Label133 As Label
    Public WithEvents Label132 As Label
    Public WithEvents Label131 As Label
    Public WithEvents Label130 As Label
    Public WithEvents Label134 As Label

#Region "Property"
    Private WithEvents ctrSpot As LibraryEvidenzia.ctrSpotLight
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Private Property pSchedTot As DIAGNOSI.clSchedulings
    Public Property DevoDuplicare As Boolean
    Public Property DevoMigliorare As Boolean
    Private Property pModificato As Boolean
    Private Property Edificio As Archivi.Edificio.Edificio
    Private Property VisualizzaComeCERTIFICATORE As Boolean

    Public Property istanzaFinestraTemplate As Archivi.Elementi.Finestra

    Private ReadOnly Property CategoriaMiTESelezionata As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            ' With no selection this returns -1 cast to the enum, which need not match any named
            ' category, so callers can test for it.
            If cmbMite.SelectedIndex < 0 Then Return CType(-1, Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            ' The selected item must be a clElementoCombo, otherwise CType throws
            ' InvalidCastException; its Id is used directly as the enum value.
            Return CType(CType(cmbMite.SelectedItem, clElementoCombo).Id, Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
        End Get
    End Property
#End Region
End Class
