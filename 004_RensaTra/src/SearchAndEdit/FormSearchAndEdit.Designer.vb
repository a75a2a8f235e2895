Namespace SearchAndEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSearchAndEdit
    Inherits LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSearchAndEdit))
        Me.TabControlMain = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageArchivio = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageCloud = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnComuni = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnagrafiche = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTabAltro = New System.Windows.Forms.Panel()
        Me.pnlTabComuni = New System.Windows.Forms.Panel()
        Me.pnlTabAnagrafiche = New System.Windows.Forms.Panel()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRicerca = New DevComponents.DotNetBar.LabelX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonX()
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMain.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelScelta.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlMain.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMain.AdjustTopGap = 2
        Me.TabControlMain.BeforeTouchSize = New System.Drawing.Size(828, 519)
        Me.TabControlMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlMain.BorderWidth = 0
        Me.TabControlMain.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlMain.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlMain.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlMain.CloseTabOnMiddleClick = False
        Me.TabControlMain.Controls.Add(Me.TabPageArchivio)
        Me.TabControlMain.Controls.Add(Me.TabPageCloud)
        resources.ApplyResources(Me.TabControlMain, "TabControlMain")
        Me.TabControlMain.FocusOnTabClick = False
        Me.TabControlMain.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlMain.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlMain.ShowSeparator = False
        Me.TabControlMain.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlMain.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlMain.ThemeName = "TabRendererMetro"
        '
        'TabPageArchivio
        '
        Me.TabPageArchivio.Image = Nothing
        Me.TabPageArchivio.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageArchivio, "TabPageArchivio")
        Me.TabPageArchivio.Name = "TabPageArchivio"
        Me.TabPageArchivio.ShowCloseButton = False
        Me.TabPageArchivio.ThemesEnabled = False
        '
        'TabPageCloud
        '
        Me.TabPageCloud.Image = My.Resources.Resources.cloud_16
        Me.TabPageCloud.ImageSize = New System.Drawing.Size(23, 16)
        resources.ApplyResources(Me.TabPageCloud, "TabPageCloud")
        Me.TabPageCloud.Name = "TabPageCloud"
        Me.TabPageCloud.ShowCloseButton = False
        Me.TabPageCloud.TabVisible = False
        Me.TabPageCloud.ThemesEnabled = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.TabControlMain)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelScelta
        '
        Me.PanelScelta.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelScelta, "PanelScelta")
        Me.PanelScelta.Name = "PanelScelta"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnAltro, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnComuni, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAnagrafiche, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabAltro, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabComuni, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabAnagrafiche, 1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnAltro
        '
        Me.btnAltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAltro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAltro, "btnAltro")
        Me.btnAltro.FocusCuesEnabled = False
        Me.btnAltro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAltro.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnAltro.Name = "btnAltro"
        Me.btnAltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnAltro.Tag = ""
        Me.btnAltro.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnComuni
        '
        Me.btnComuni.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComuni.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnComuni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnComuni, "btnComuni")
        Me.btnComuni.FocusCuesEnabled = False
        Me.btnComuni.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnComuni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnComuni.Name = "btnComuni"
        Me.btnComuni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnComuni.Tag = ""
        Me.btnComuni.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnAnagrafiche
        '
        Me.btnAnagrafiche.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnagrafiche.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnAnagrafiche.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAnagrafiche, "btnAnagrafiche")
        Me.btnAnagrafiche.FocusCuesEnabled = False
        Me.btnAnagrafiche.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAnagrafiche.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnAnagrafiche.Name = "btnAnagrafiche"
        Me.btnAnagrafiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnAnagrafiche.Tag = ""
        Me.btnAnagrafiche.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'pnlTabAltro
        '
        Me.pnlTabAltro.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabAltro, "pnlTabAltro")
        Me.pnlTabAltro.Name = "pnlTabAltro"
        '
        'pnlTabComuni
        '
        Me.pnlTabComuni.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabComuni, "pnlTabComuni")
        Me.pnlTabComuni.Name = "pnlTabComuni"
        '
        'pnlTabAnagrafiche
        '
        Me.pnlTabAnagrafiche.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabAnagrafiche, "pnlTabAnagrafiche")
        Me.pnlTabAnagrafiche.Name = "pnlTabAnagrafiche"
        '
        'PanelCerca
        '
        Me.PanelCerca.Controls.Add(Me.Panel2)
        Me.PanelCerca.Controls.Add(Me.txtRicerca)
        Me.PanelCerca.Controls.Add(Me.lblRicerca)
        resources.ApplyResources(Me.PanelCerca, "PanelCerca")
        Me.PanelCerca.Name = "PanelCerca"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Name = "Panel2"
        '
        'txtRicerca
        '
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerDiameter = 0
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        '
        'lblRicerca
        '
        resources.ApplyResources(Me.lblRicerca, "lblRicerca")
        Me.lblRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRicerca.ForeColor = System.Drawing.Color.DimGray
        Me.lblRicerca.Name = "lblRicerca"
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovo.HoverImage = My.Resources.Resources.aggiungiConTesto_hover
        Me.btnNuovo.Image = My.Resources.Resources.aggiungiConTesto
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnIndietro.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSalva, "btnSalva")
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSalva.FocusCuesEnabled = False
        Me.btnSalva.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnSalva.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'FormSearchAndEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelCerca)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimizeBox = False
        Me.Name = "FormSearchAndEdit"
        Me.ShowMinimizeBox = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelScelta.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Protected WithEvents TabControlMain As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Protected WithEvents TabPageArchivio As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Protected WithEvents TabPageCloud As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnAltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnComuni As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnagrafiche As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlTabAltro As System.Windows.Forms.Panel
    Friend WithEvents pnlTabComuni As System.Windows.Forms.Panel
    Friend WithEvents pnlTabAnagrafiche As System.Windows.Forms.Panel
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblRicerca As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX

End Class
End Namespace
