' Reports whether ctrGEN_Combustione has unsaved changes by combining the data listener's change
' state, the local pModificato flag and the Modificato flags of two child controls.
Imports RensaTra
Imports TERMOLOG.TERMOLOG_DB
Imports TERMOLOG.Costanti
Imports RensaTra.Controlli

Partial Public Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label54 As System.Windows.Forms.Label
    Public WithEvents Label101 As System.Windows.Forms.Label
    Public WithEvents Label111 As System.Windows.Forms.Label

#Region "Variabili"

    Private WithEvents dataListener As DataChangeListener

#End Region

#Region "Proprietà"

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' With no listener the result is False, even if pModificato or a child control reports
            ' a change.
            If (dataListener Is Nothing) Then Return False
            ' OrElse stops at the first True, so the later sources are then not read.
            Return (dataListener.IsDataChanged OrElse pModificato OrElse CtrGEN_DatiAggiuntiviDocumenti1.Modificato) OrElse CtrGEN_DatiIntervento1.Modificato ' controllo ad occhio
        End Get
    End Property

#End Region

End Class
