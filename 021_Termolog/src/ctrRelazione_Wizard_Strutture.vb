' Declares the designer-held parts of a Windows Forms user control: a NumericUpDown, four text
' boxes, five labels and four panels, all Friend WithEvents so code in the same assembly can reach
' them and handle their events, plus two private Boolean flags, pEsci and pNuovoWizard, which
' start as False until other code in the class sets them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NumericUpDown_Pavimento_interno As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSoffitto_U_interno As System.Windows.Forms.TextBox
    Friend WithEvents txtPavimento_U_interno As System.Windows.Forms.TextBox
    Friend WithEvents txtSoffitto_Y_interno As System.Windows.Forms.TextBox
    Friend WithEvents txtPavimento_Y_interno As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label

    Private pEsci As Boolean


    Private pNuovoWizard As Boolean
End Class
