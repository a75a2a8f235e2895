Partial Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmbPareti_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtPareti_U_Esterno As TextBox
    Friend WithEvents txtPareti_Y_Esterno As TextBox
    Friend WithEvents lblParetiEsterno As Label
    Friend WithEvents lblParetiVanoScale As Label
    Friend WithEvents lblSoffittoEsterno As Label
    Friend WithEvents lblSoffittoSottotetto As Label
    Friend WithEvents lblPavimentoEsterno As Label
    Friend WithEvents lblPavimentoTerreno As Label
    Friend WithEvents lblPavimentoCantina As Label
    Friend WithEvents cmbPareti_Vano1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSoffitto_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSoffitto_Sottotetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Terreno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento_Cantina As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtPareti_U_Vano1 As TextBox
    Friend WithEvents txtSoffitto_U_Esterno As TextBox
    Friend WithEvents txtSoffitto_U_Sottotetto As TextBox
    Friend WithEvents txtPavimento_U_Esterno As TextBox
    Friend WithEvents txtPavimento_U_Terreno As TextBox
    Friend WithEvents txtPavimento_U_Cantina As TextBox
    Friend WithEvents txtPareti_Y_Vano1 As TextBox
    Friend WithEvents txtSoffitto_Y_Esterno As TextBox
    Friend WithEvents txtSoffitto_Y_SottoTetto As TextBox
    Friend WithEvents txtPavimento_Y_Esterno As TextBox
    Friend WithEvents txtPavimento_Y_Terreno As TextBox
    Friend WithEvents txtPavimento_Y_Cantina As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblPavimentoGarage As Label
    Friend WithEvents cmbPavimento_Garage As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtPavimento_U_Garage As TextBox
    Friend WithEvents txtPavimento_Y_Garage As TextBox
    Friend WithEvents cmbPareti_Tipo_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPareti_Tipo_Vano1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSoffitto_Tipo_Esterno As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
