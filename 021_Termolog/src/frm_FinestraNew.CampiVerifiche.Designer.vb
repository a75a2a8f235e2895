Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    Friend WithEvents chkVerificaGgl As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbClassePerm As DevComponents.DotNetBar.Controls.ComboBoxEx


    Public WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents tipIntervento As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipVerificheAuto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtboxUprima As System.Windows.Forms.TextBox
    Public WithEvents LabelUprimaW As System.Windows.Forms.Label
    Public WithEvents LabelUprima As System.Windows.Forms.Label
    Friend WithEvents cmbComune As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLimiti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTrasmittanzaSerramento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbAnno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkIntervento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPercorso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Public WithEvents Checkprf As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents PanelDrawGeometria As System.Windows.Forms.Panel
    Friend WithEvents PanelDisegnoGeometria As System.Windows.Forms.Panel
    Public WithEvents PictureGeometria As System.Windows.Forms.PictureBox
    Friend WithEvents ExpPanelInfo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _Label1_34 As System.Windows.Forms.Label
    Public WithEvents txtAreaVetro As System.Windows.Forms.TextBox
    Public WithEvents _Label1_35 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents txtAreaTotale As System.Windows.Forms.TextBox
    Public WithEvents _Label1_37 As System.Windows.Forms.Label
    Public WithEvents txtAreaTelaio As System.Windows.Forms.TextBox
    Public WithEvents _Label1_39 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents _Label1_31 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtLunghSupVetrata As System.Windows.Forms.TextBox
    Public WithEvents _Label1_28 As System.Windows.Forms.Label
    Friend WithEvents PanelUCalcolata As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButLucchetto As DevComponents.DotNetBar.ButtonX
    Public WithEvents _Label1_47 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents txtUw As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents txtUw_corretta As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents PanelVerifiche As System.Windows.Forms.Panel
    Friend WithEvents PanelPrimoSecondo As System.Windows.Forms.Panel
    Public WithEvents Label51 As System.Windows.Forms.Label
End Class
