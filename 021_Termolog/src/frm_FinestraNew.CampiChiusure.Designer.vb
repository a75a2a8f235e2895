Imports RensaTra.Controlli

Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    Friend WithEvents ExpPanelResistenzaTermica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelRs As Panel
    Friend WithEvents cmbEmissivitaRs As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpessoreIntercapedine As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label57 As Label
    Public WithEvents Label49 As Label
    Public WithEvents txtRs As TextBox
    Friend WithEvents Label50 As Label
    Public WithEvents Label45 As Label
    Public WithEvents RadioTrattate As RadioButton
    Public WithEvents RadioNonTrattate As RadioButton
    Public WithEvents Label28 As Label
    Public WithEvents Label44 As Label
    Friend WithEvents cmbTipoTapparella As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblTipologia As Label
    Friend WithEvents PctFshut As LogicalTipBox
    Public WithEvents txtDR As TextBox
    Friend WithEvents chkSenzaChiusureOscuranti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbPermeabilita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblChiusureOscuranti As Label
    Public WithEvents Label24 As Label
    Friend WithEvents Label38 As Label
    Public WithEvents _Label1_15 As Label
    Public WithEvents _Label7_3 As Label
    Friend WithEvents Label31 As Label
    Public WithEvents Label20 As Label
    Public WithEvents lblPermeabilita As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents txtFshut As TextBox
    Friend WithEvents ExpPanelOpAvanzate As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents pnlOpzioniAvanzate As Panel
    Friend WithEvents butRimuoviChiusura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel_SchermaturaTenda As Panel
    Public WithEvents Label86 As Label
    Public WithEvents Label85 As Label
    Public WithEvents Label83 As Label
    Public WithEvents Label84 As Label
    Public WithEvents txtggl_sh_SU_ggl As TextBox
    Friend WithEvents Panel_SchermaturaAltro As Panel
    Public WithEvents Label19 As Label
    Public WithEvents Label81 As Label
    Public WithEvents txtggl_sh_d As TextBox
    Public WithEvents Label15 As Label
    Public WithEvents Label16 As Label
    Public WithEvents txtggl_sh_b As TextBox
    Friend WithEvents lblSchermatura As Label
    Friend WithEvents cmbTipoSchermaturaSolare As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSenzaSchermatureMobili As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents butRimuoviSchermatura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCoeffTrasmVetro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
End Class
