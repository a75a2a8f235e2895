Partial Class ctrZone
    Inherits System.Windows.Forms.UserControl

    ' Componenti necessari per la Finestra di progettazione.
    Private WithEvents trvZone As DevComponents.AdvTree.AdvTree
    Private WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Private WithEvents ElementStyleNormale As DevComponents.DotNetBar.ElementStyle
    Private WithEvents ElementStyle5 As DevComponents.DotNetBar.ElementStyle
    Private WithEvents PanelZona As System.Windows.Forms.Panel
    Private WithEvents txtVentAria As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents gridTempInt As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents txtQintInterni As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblUMQint As System.Windows.Forms.Label
    Private WithEvents btnApplicaTutto As System.Windows.Forms.Button
    Private WithEvents chkTint As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkApportiInterni As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkRicambiAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents cmbNAria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbQintInterni As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents LinkZonaH As System.Windows.Forms.LinkLabel
    Private WithEvents lblTPesata As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelH As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelRiscaldamento As System.Windows.Forms.Panel
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private WithEvents PanelGrafico As System.Windows.Forms.Panel
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents chkQHW_ACS As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents txtQHW_ACS As RensaTra.Controlli.LogicalTextBox
    Private WithEvents pctInfoApporti As System.Windows.Forms.PictureBox
    Private WithEvents lblMaxSup As System.Windows.Forms.Label
    Private WithEvents gridTempInt2 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents chkDoppioProfilo As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbDoppioProfilo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents btnApportiInterni As System.Windows.Forms.Button
    Private WithEvents btnFabbisognoACS As System.Windows.Forms.Button
    Private WithEvents btnCalcolaRicambiAria As System.Windows.Forms.Button
    Private WithEvents ExpandablePanelApportiFabbisogni As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanelC As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents PanelRaffrescamento As System.Windows.Forms.Panel
    Private WithEvents cmbDoppioProfilo_Raff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkDoppioProfilo_Raff As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelGrafico_Raff As System.Windows.Forms.Panel
    Private WithEvents chkTint_Raff As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblTPesataEstiva As System.Windows.Forms.Label
    Private WithEvents gridTempInt2_Raff As Syncfusion.Windows.Forms.Grid.GridControl
End Class
