Partial Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents cmbSoffitto_Tipo_SottoTetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Tipo_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Tipo_Terreno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Tipo_Cantina As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Tipo_Garage As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Pareti_Esterno As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Pareti_Vano1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Soffitto_Esterno As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Soffitto_SottoTetto As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Pavimento_Esterno As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Pavimento_Terreno As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Pavimento_Cantina As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Pavimento_Garage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblParetiAltro As System.Windows.Forms.Label
    Friend WithEvents cmbPareti_Tipo_Vano2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPareti_Vano2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Pareti_Vano2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPareti_U_Vano2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_Y_Vano2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblPortaIng As System.Windows.Forms.Label
    Friend WithEvents cmbPorta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Porta As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPorta_U As System.Windows.Forms.TextBox
    Friend WithEvents txtPorta_Y As System.Windows.Forms.TextBox
    Friend WithEvents lblParetiEdConf As System.Windows.Forms.Label
    Friend WithEvents cmbPareti_Tipo_EC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPareti_EC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Pareti_EC As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPareti_U_EC As System.Windows.Forms.TextBox
    Friend WithEvents txtPareti_Y_EC As System.Windows.Forms.TextBox
    Friend WithEvents lblSoffittoEdConf As System.Windows.Forms.Label
    Friend WithEvents lblPavimentoEdConf As System.Windows.Forms.Label
    Friend WithEvents cmbSoffitto_Tipo_interno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Tipo_interno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSoffitto_interno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_interno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents NumericUpDown_Soffitto_interno As System.Windows.Forms.NumericUpDown
End Class
