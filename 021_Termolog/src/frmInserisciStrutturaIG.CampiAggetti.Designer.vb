Partial Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

#Region " Windows Form Designer generated code "
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblbtrg2 As System.Windows.Forms.Label
    Friend WithEvents txtBtrg_11300 As System.Windows.Forms.TextBox
    Friend WithEvents lblbtrg As System.Windows.Forms.Label
    Friend WithEvents txtFattoreEsposizione As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents trvAlbero As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuovoAggetto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModificaAggetto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminaAggetto As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSchermo As System.Windows.Forms.Label
    Public WithEvents RadioIncludi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelAggetti_Top As System.Windows.Forms.Panel
    Friend WithEvents GridApporti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAggiungiAggettoSuStruttura As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminaAggettoSuStruttura As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkFattoreE As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtH1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAltezza As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelFinestra As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFinHDaTerra As System.Windows.Forms.TextBox
    Friend WithEvents txtFinPos As System.Windows.Forms.TextBox
    Friend WithEvents PanelMuro As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtH2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents chkProtetta As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblAllineamento As System.Windows.Forms.Label
    Friend WithEvents lblDisperdeVerso As System.Windows.Forms.Label
    Friend WithEvents chkNonSostituibile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbAngolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LinkLabelAngolo As System.Windows.Forms.LinkLabel
    Friend WithEvents txtValUtente As System.Windows.Forms.TextBox
    Friend WithEvents chkMisuraManuale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRot As System.Windows.Forms.TextBox
    Friend WithEvents chkInvertiAperturaX As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkInvertiAperturaY As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelAggetti_Titolo_Right As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
#End Region
End Class
