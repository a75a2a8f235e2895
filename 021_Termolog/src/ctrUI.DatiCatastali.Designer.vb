Partial Class ctrUI
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkTuttiUguali As DevComponents.DotNetBar.Controls.CheckBoxX

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtTelaio_ALTRO_APE_Legge90 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtOmbreggiatura_ALTRO_APE_Legge90 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtVetro_ALTRO_APE_Legge90 As System.Windows.Forms.TextBox
    Friend WithEvents CtrSopralluoghi1 As Termolog.ctrSopralluoghi
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CtrInterventi1 As Termolog.ctrInterventi
    Friend WithEvents chkDatiProgetto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label9 As System.Windows.Forms.Label

    Friend WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents cmbServizio_C As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbServizio_W As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbServizio_H As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTelaio_APE_Legge90 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbOmbreggiatura_APE_Legge90 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbVetro_APE_Legge90 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ExpandablePanelCont As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanelUI As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanelDoc As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtProprietario As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAmministratore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtResponsabile As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtMillAsc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMill As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSubalt As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtParticella As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtFoglio As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtSezUrb As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtSezAmm As System.Windows.Forms.TextBox

    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtScala As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtInterno As System.Windows.Forms.TextBox
    Private WithEvents cmbPiani As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbPiano As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents pctHelpMillesimiTrasporto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PictureBoxInfissiFinestre As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PictureBoxEdificio As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents pctHelpMillesimiUI As RensaTra.Controlli.LogicalTipBox
    Private WithEvents cmbEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents tblUI As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelBlower As System.Windows.Forms.Panel
    Friend WithEvents chkBlower As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pctHelpBlower As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtn50Blower As RensaTra.Controlli.LogicalTextBox
End Class
