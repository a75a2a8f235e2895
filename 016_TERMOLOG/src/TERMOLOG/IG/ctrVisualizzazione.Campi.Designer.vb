Namespace TERMOLOG.IG
Partial Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl

    Public WithEvents chkTRED_Geo As System.Windows.Forms.CheckBox
    Public WithEvents chk2D_Griglia As CheckBox
    Public WithEvents chkTRED_SemiTrasp As CheckBox
    Public WithEvents TrackBarSemiTrasparenza As TrackBar
    Public WithEvents TrackBar3D_Separa As TrackBar
    Public WithEvents chkTRED_Separa As CheckBox
    Public WithEvents chk2DSfondo As CheckBox
    Public WithEvents chkTRED_Ombra As CheckBox
    Public WithEvents chkTREDBordi As CheckBox
    Friend WithEvents pctColore2 As PictureBox
    Friend WithEvents lblColore2 As Label
    Friend WithEvents pctColore6 As PictureBox
    Friend WithEvents lblColore6 As Label
    Friend WithEvents pctColore7 As PictureBox
    Friend WithEvents lblColore7 As Label
    Friend WithEvents pctColore1 As PictureBox
    Friend WithEvents lblColore1 As Label
    Public WithEvents chk2D3DNomi As CheckBox
    Public WithEvents chk2D3DEdificioGrigio As CheckBox
    Public WithEvents chk2D3DAntiAlias As CheckBox
    Public WithEvents chkTRED_Assonometria As CheckBox
    Public WithEvents chk2DAttenuaSfondo As CheckBox
    Friend WithEvents TableLayoutPanelLegendaStileElementi As TableLayoutPanel
    Friend WithEvents lblColore3 As Label
    Friend WithEvents lblColore4 As Label
    Friend WithEvents lblColore5 As Label
    Friend WithEvents pctColore3 As PictureBox
    Friend WithEvents pctColore4 As PictureBox
    Friend WithEvents pctColore5 As PictureBox
    Friend WithEvents PanelLuceSole As Panel
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Public WithEvents TrackBarFocale As TrackBar
    Public WithEvents lblFocale As Label
    Friend WithEvents ExpandablePanelLuci As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelOpzioni As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TrackBarAttenuaSfondo As TrackBar
    Public WithEvents chk2DRighelli As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Public WithEvents chk2D3DSunChart As CheckBox
    Friend WithEvents ExpandablePanelColori As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelColore As Panel
    Friend WithEvents ColorCombControl1 As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Public WithEvents chkTRED_Piani As CheckBox
    Public WithEvents chkTRED_Base As CheckBox
    Friend WithEvents TableLayoutPanel2D As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3D As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents chkLuce1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkLuce2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkLuce3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkLuce4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label1 As Label
    Friend WithEvents chkLuceSole As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
