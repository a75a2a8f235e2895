Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm

#Region "VARIABILI"
    Private WithEvents ctrWizard_cc1 As PONTITERMICI.ctrWizard_cc

    Private Property leOpache As TERMOLOG.Archivi.Elementi.clCollezioneOpache
    Private Property iMateriali As TERMOLOG.Archivi.Elementi.clCollezioneMateriali

    Private Property pStabile As Boolean

#End Region

End Class
