Namespace TERMOLOG.DXF_Viewer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DXFViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DXFViewer))
        Me.SplitContainerDXF = New System.Windows.Forms.SplitContainer()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelRicerca = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolStripTop = New System.Windows.Forms.ToolStrip()
        Me.btnDXF_Importa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDXF_Aggiorna = New System.Windows.Forms.ToolStripButton()
        Me.btnDXF_ModificaCartella = New System.Windows.Forms.ToolStripButton()
        Me.btnDXF_NuovaCartella = New System.Windows.Forms.ToolStripButton()
        Me.btnDXF_ChiudiCartella = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDXF_Nuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnDXF_ModificaDXF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDXF_Filtro = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DXFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BMPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JPGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PNGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WMFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDXF_ChiudiShowCase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Anteprima = New System.Windows.Forms.ToolStripButton()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainerDXF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerDXF.Panel1.SuspendLayout()
        Me.SplitContainerDXF.Panel2.SuspendLayout()
        Me.SplitContainerDXF.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelRicerca.SuspendLayout()
        Me.ToolStripTop.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerDXF
        '
        resources.ApplyResources(Me.SplitContainerDXF, "SplitContainerDXF")
        Me.SplitContainerDXF.Name = "SplitContainerDXF"
        '
        'SplitContainerDXF.Panel1
        '
        Me.SplitContainerDXF.Panel1.Controls.Add(Me.PanelMain)
        '
        'SplitContainerDXF.Panel2
        '
        Me.SplitContainerDXF.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.SplitContainerDXF.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainerDXF.Panel2Collapsed = True
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelMain.Controls.Add(Me.PanelRicerca)
        Me.PanelMain.Controls.Add(Me.ProgressBar2)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.ForeColor = System.Drawing.Color.Black
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'PanelRicerca
        '
        resources.ApplyResources(Me.PanelRicerca, "PanelRicerca")
        Me.PanelRicerca.Controls.Add(Me.txtRicerca)
        Me.PanelRicerca.Name = "PanelRicerca"
        '
        'txtRicerca
        '
        Me.txtRicerca.AutoSelectAll = True
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicerca.ButtonCustom.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61453)
        Me.txtRicerca.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtRicerca.ButtonCustom.Tooltip = resources.GetString("txtRicerca.ButtonCustom.Tooltip")
        Me.txtRicerca.ButtonCustom.Visible = True
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        Me.txtRicerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtRicerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'ProgressBar2
        '
        resources.ApplyResources(Me.ProgressBar2, "ProgressBar2")
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel2.ForeColor = System.Drawing.Color.Black
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ToolStripTop
        '
        resources.ApplyResources(Me.ToolStripTop, "ToolStripTop")
        Me.ToolStripTop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDXF_Importa, Me.ToolStripSeparator24, Me.btnDXF_Aggiorna, Me.btnDXF_ModificaCartella, Me.btnDXF_NuovaCartella, Me.btnDXF_ChiudiCartella, Me.ToolStripSeparator23, Me.btnDXF_Nuovo, Me.btnDXF_ModificaDXF, Me.ToolStripSeparator1, Me.btnDXF_Filtro, Me.btnDXF_ChiudiShowCase, Me.ToolStripButton_Anteprima})
        Me.ToolStripTop.Name = "ToolStripTop"
        '
        'btnDXF_Importa
        '
        Me.btnDXF_Importa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_Importa, "btnDXF_Importa")
        Me.btnDXF_Importa.Image = My.Resources.Resources.importa_16
        Me.btnDXF_Importa.Name = "btnDXF_Importa"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        resources.ApplyResources(Me.ToolStripSeparator24, "ToolStripSeparator24")
        '
        'btnDXF_Aggiorna
        '
        Me.btnDXF_Aggiorna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_Aggiorna, "btnDXF_Aggiorna")
        Me.btnDXF_Aggiorna.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.btnDXF_Aggiorna.Name = "btnDXF_Aggiorna"
        '
        'btnDXF_ModificaCartella
        '
        Me.btnDXF_ModificaCartella.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_ModificaCartella, "btnDXF_ModificaCartella")
        Me.btnDXF_ModificaCartella.Image = My.Resources.Resources.apri_16
        Me.btnDXF_ModificaCartella.Name = "btnDXF_ModificaCartella"
        '
        'btnDXF_NuovaCartella
        '
        Me.btnDXF_NuovaCartella.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_NuovaCartella, "btnDXF_NuovaCartella")
        Me.btnDXF_NuovaCartella.Image = My.Resources.Resources.aggiungi_16
        Me.btnDXF_NuovaCartella.Name = "btnDXF_NuovaCartella"
        '
        'btnDXF_ChiudiCartella
        '
        Me.btnDXF_ChiudiCartella.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_ChiudiCartella, "btnDXF_ChiudiCartella")
        Me.btnDXF_ChiudiCartella.Image = My.Resources.Resources.elimina_16
        Me.btnDXF_ChiudiCartella.Name = "btnDXF_ChiudiCartella"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        resources.ApplyResources(Me.ToolStripSeparator23, "ToolStripSeparator23")
        '
        'btnDXF_Nuovo
        '
        Me.btnDXF_Nuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_Nuovo, "btnDXF_Nuovo")
        Me.btnDXF_Nuovo.Image = My.Resources.Resources.nuovo
        Me.btnDXF_Nuovo.Name = "btnDXF_Nuovo"
        '
        'btnDXF_ModificaDXF
        '
        Me.btnDXF_ModificaDXF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDXF_ModificaDXF, "btnDXF_ModificaDXF")
        Me.btnDXF_ModificaDXF.Image = My.Resources.Resources.PropertiesHS
        Me.btnDXF_ModificaDXF.Name = "btnDXF_ModificaDXF"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnDXF_Filtro
        '
        Me.btnDXF_Filtro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDXF_Filtro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DXFToolStripMenuItem, Me.DWGToolStripMenuItem, Me.BMPToolStripMenuItem, Me.JPGToolStripMenuItem, Me.PNGToolStripMenuItem, Me.WMFToolStripMenuItem, Me.EMFToolStripMenuItem, Me.PDFToolStripMenuItem})
        resources.ApplyResources(Me.btnDXF_Filtro, "btnDXF_Filtro")
        Me.btnDXF_Filtro.Image = My.Resources.Resources.opzioni_TV
        Me.btnDXF_Filtro.Name = "btnDXF_Filtro"
        '
        'DXFToolStripMenuItem
        '
        Me.DXFToolStripMenuItem.Checked = True
        Me.DXFToolStripMenuItem.CheckOnClick = True
        Me.DXFToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DXFToolStripMenuItem.Name = "DXFToolStripMenuItem"
        resources.ApplyResources(Me.DXFToolStripMenuItem, "DXFToolStripMenuItem")
        '
        'DWGToolStripMenuItem
        '
        Me.DWGToolStripMenuItem.Checked = True
        Me.DWGToolStripMenuItem.CheckOnClick = True
        Me.DWGToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DWGToolStripMenuItem.Name = "DWGToolStripMenuItem"
        resources.ApplyResources(Me.DWGToolStripMenuItem, "DWGToolStripMenuItem")
        '
        'BMPToolStripMenuItem
        '
        Me.BMPToolStripMenuItem.Checked = True
        Me.BMPToolStripMenuItem.CheckOnClick = True
        Me.BMPToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BMPToolStripMenuItem.Name = "BMPToolStripMenuItem"
        resources.ApplyResources(Me.BMPToolStripMenuItem, "BMPToolStripMenuItem")
        '
        'JPGToolStripMenuItem
        '
        Me.JPGToolStripMenuItem.Checked = True
        Me.JPGToolStripMenuItem.CheckOnClick = True
        Me.JPGToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.JPGToolStripMenuItem.Name = "JPGToolStripMenuItem"
        resources.ApplyResources(Me.JPGToolStripMenuItem, "JPGToolStripMenuItem")
        '
        'PNGToolStripMenuItem
        '
        Me.PNGToolStripMenuItem.Checked = True
        Me.PNGToolStripMenuItem.CheckOnClick = True
        Me.PNGToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PNGToolStripMenuItem.Name = "PNGToolStripMenuItem"
        resources.ApplyResources(Me.PNGToolStripMenuItem, "PNGToolStripMenuItem")
        '
        'WMFToolStripMenuItem
        '
        Me.WMFToolStripMenuItem.Checked = True
        Me.WMFToolStripMenuItem.CheckOnClick = True
        Me.WMFToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WMFToolStripMenuItem.Name = "WMFToolStripMenuItem"
        resources.ApplyResources(Me.WMFToolStripMenuItem, "WMFToolStripMenuItem")
        '
        'EMFToolStripMenuItem
        '
        Me.EMFToolStripMenuItem.Checked = True
        Me.EMFToolStripMenuItem.CheckOnClick = True
        Me.EMFToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EMFToolStripMenuItem.Name = "EMFToolStripMenuItem"
        resources.ApplyResources(Me.EMFToolStripMenuItem, "EMFToolStripMenuItem")
        '
        'PDFToolStripMenuItem
        '
        Me.PDFToolStripMenuItem.Checked = True
        Me.PDFToolStripMenuItem.CheckOnClick = True
        Me.PDFToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PDFToolStripMenuItem.Name = "PDFToolStripMenuItem"
        resources.ApplyResources(Me.PDFToolStripMenuItem, "PDFToolStripMenuItem")
        '
        'btnDXF_ChiudiShowCase
        '
        Me.btnDXF_ChiudiShowCase.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDXF_ChiudiShowCase.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.btnDXF_ChiudiShowCase, "btnDXF_ChiudiShowCase")
        Me.btnDXF_ChiudiShowCase.Name = "btnDXF_ChiudiShowCase"
        '
        'ToolStripButton_Anteprima
        '
        Me.ToolStripButton_Anteprima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Anteprima, "ToolStripButton_Anteprima")
        Me.ToolStripButton_Anteprima.Name = "ToolStripButton_Anteprima"
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(354, 24)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.White
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveCloseButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowCloseButtonForActiveTabOnly = True
        Me.TabControlAdv1.ShowSeparator = True
        Me.TabControlAdv1.ShowTabCloseButton = True
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.Filter = "*.*"
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'DXFViewer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerDXF)
        Me.Controls.Add(Me.ToolStripTop)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Name = "DXFViewer"
        Me.SplitContainerDXF.Panel1.ResumeLayout(False)
        Me.SplitContainerDXF.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerDXF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerDXF.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelRicerca.ResumeLayout(False)
        Me.ToolStripTop.ResumeLayout(False)
        Me.ToolStripTop.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainerDXF As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ToolStripTop As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDXF_Importa As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDXF_Aggiorna As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXF_ModificaCartella As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXF_NuovaCartella As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXF_ChiudiCartella As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDXF_Nuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDXF_ModificaDXF As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DXFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JPGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PNGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WMFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EMFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents btnDXF_Filtro As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnDXF_ChiudiShowCase As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelRicerca As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Anteprima As System.Windows.Forms.ToolStripButton

End Class
End Namespace
