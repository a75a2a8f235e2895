Partial Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnduplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem

#Region "     COSTRUZIONE CLOUD                                      "

    Friend WithEvents CtrCloud1 As TERMOLOG.Archivi.ctrCloud

    Friend WithEvents CondividiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnCondividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABCloud As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBar7 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCloud_View As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_ViewTutti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_ViewCreatiDaMe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_ViewCreatiPerMe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar8 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCloud_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_Modifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_Scarica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloud_Gruppi As DevComponents.DotNetBar.ButtonItem

#End Region
    Friend WithEvents RibbonBarImporta As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents TabCASSONETTI As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUM_S As System.Windows.Forms.Label
    Friend WithEvents lblTit_S As System.Windows.Forms.Label
    Friend WithEvents lblTit_U As System.Windows.Forms.Label
    Friend WithEvents lblTit_R As System.Windows.Forms.Label
    Friend WithEvents lblC1 As System.Windows.Forms.Label
    Friend WithEvents lblC2 As System.Windows.Forms.Label
    Friend WithEvents lblYIE As System.Windows.Forms.Label
    Friend WithEvents lblTit_C1 As System.Windows.Forms.Label
    Friend WithEvents lblTit_C2 As System.Windows.Forms.Label
    Friend WithEvents lblTit_YIE As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents lblS As System.Windows.Forms.Label
    Friend WithEvents lblUM_R As System.Windows.Forms.Label
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents lblUM_YIE As System.Windows.Forms.Label
    Friend WithEvents lblUM_C2 As System.Windows.Forms.Label
    Friend WithEvents lblUM_C1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabSoffitti As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents btnImportaCened As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarSeleziona As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SelezionaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PanelCloud As Panel
    Friend WithEvents PanelCloud_Top As Panel
End Class
