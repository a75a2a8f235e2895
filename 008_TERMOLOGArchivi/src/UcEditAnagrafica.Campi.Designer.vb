Partial Class UcEditAnagrafica
    Inherits RensaTra.SearchAndEdit.EditControlBase


    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Public WithEvents chkImpresa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtRagioneSociale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cmbAppellativo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCodiceFiscale As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents lblAlboProfessionale As System.Windows.Forms.Label
    Public WithEvents lblAlboCertificatori As System.Windows.Forms.Label
    Friend WithEvents txtNrCertificatori As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents LinkSkype As System.Windows.Forms.LinkLabel
    Public WithEvents LinkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents txtEMail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSito As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSkype As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCivicoStudio As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents LinkCopiaStudio As System.Windows.Forms.LinkLabel
    Public WithEvents LinkCitta_Studio As System.Windows.Forms.LinkLabel
    Public WithEvents lblCitta_Studio As System.Windows.Forms.Label
    Friend WithEvents txtProvincia_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txtCitta_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTel_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCell_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFax_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStato_Studio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtStato_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFax_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCell_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTel_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txtCitta_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProvincia_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents LinkCitta_Abitazione As System.Windows.Forms.LinkLabel
    Public WithEvents lblCitta_Abitazione As System.Windows.Forms.Label
    Public WithEvents LinkCopiaAbitazione As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCivicoAbitazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo_Abitazione As DevComponents.DotNetBar.Controls.TextBoxX
End Class
