Namespace TERMOLOG.Solare
Partial Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Private WithEvents btnSuperTab_Recenti As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents btnSuperTab_NuovoPannello As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Schermata As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_FAQ As DevComponents.DotNetBar.ButtonItem
    Private WithEvents txtSearchForHelp As DevComponents.DotNetBar.TextBoxItem
    Private WithEvents btnHelp_YouTube As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Forum As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_DatiStudio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Abbonamento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Cloud As DevComponents.DotNetBar.ButtonItem
End Class

End Namespace
