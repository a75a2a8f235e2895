<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFabbisogni
    Inherits RensaTra.LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFabbisogni))
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv_Fabbisogno = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Progetto_H = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Progetto_C = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Illuminazione = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_FLDm = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEspCompleta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEspCompatta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1003, 538)
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Fabbisogno)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Progetto_H)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Progetto_C)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Illuminazione)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_FLDm)
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        '
        'TabPageAdv_Fabbisogno
        '
        Me.TabPageAdv_Fabbisogno.Image = Nothing
        Me.TabPageAdv_Fabbisogno.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_Fabbisogno, "TabPageAdv_Fabbisogno")
        Me.TabPageAdv_Fabbisogno.Name = "TabPageAdv_Fabbisogno"
        Me.TabPageAdv_Fabbisogno.ShowCloseButton = True
        Me.TabPageAdv_Fabbisogno.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv_Fabbisogno.ThemesEnabled = False
        '
        'TabPageAdv_Progetto_H
        '
        Me.TabPageAdv_Progetto_H.Image = Nothing
        Me.TabPageAdv_Progetto_H.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_Progetto_H, "TabPageAdv_Progetto_H")
        Me.TabPageAdv_Progetto_H.Name = "TabPageAdv_Progetto_H"
        Me.TabPageAdv_Progetto_H.ShowCloseButton = True
        Me.TabPageAdv_Progetto_H.ThemesEnabled = False
        '
        'TabPageAdv_Progetto_C
        '
        Me.TabPageAdv_Progetto_C.Image = Nothing
        Me.TabPageAdv_Progetto_C.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_Progetto_C, "TabPageAdv_Progetto_C")
        Me.TabPageAdv_Progetto_C.Name = "TabPageAdv_Progetto_C"
        Me.TabPageAdv_Progetto_C.ShowCloseButton = True
        Me.TabPageAdv_Progetto_C.ThemesEnabled = False
        '
        'TabPageAdv_Illuminazione
        '
        Me.TabPageAdv_Illuminazione.Image = Nothing
        Me.TabPageAdv_Illuminazione.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_Illuminazione, "TabPageAdv_Illuminazione")
        Me.TabPageAdv_Illuminazione.Name = "TabPageAdv_Illuminazione"
        Me.TabPageAdv_Illuminazione.ShowCloseButton = True
        Me.TabPageAdv_Illuminazione.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv_Illuminazione.ThemesEnabled = False
        '
        'TabPageAdv_FLDm
        '
        Me.TabPageAdv_FLDm.Image = Nothing
        Me.TabPageAdv_FLDm.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_FLDm, "TabPageAdv_FLDm")
        Me.TabPageAdv_FLDm.Name = "TabPageAdv_FLDm"
        Me.TabPageAdv_FLDm.ShowCloseButton = True
        Me.TabPageAdv_FLDm.ThemesEnabled = False
        '
        'RibbonBarMain
        '
        Me.RibbonBarMain.AutoOverflowEnabled = True
        Me.RibbonBarMain.BackColor = System.Drawing.Color.White
        Me.RibbonBarMain.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarMain, "RibbonBarMain")
        Me.RibbonBarMain.DragDropSupport = True
        Me.RibbonBarMain.ForeColor = System.Drawing.Color.White
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaXLS, Me.btnStampa})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarMain.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleVisible = False
        '
        'btnEsportaXLS
        '
        Me.btnEsportaXLS.AutoExpandOnClick = True
        Me.btnEsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaXLS.Name = "btnEsportaXLS"
        Me.btnEsportaXLS.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        resources.ApplyResources(Me.btnEsportaXLS, "btnEsportaXLS")
        Me.btnEsportaXLS.ShowSubItems = False
        Me.btnEsportaXLS.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEspCompleta, Me.btnEspCompatta})
        Me.btnEsportaXLS.SubItemsExpandWidth = 14
        '
        'btnEspCompleta
        '
        Me.btnEspCompleta.Name = "btnEspCompleta"
        resources.ApplyResources(Me.btnEspCompleta, "btnEspCompleta")
        '
        'btnEspCompatta
        '
        Me.btnEspCompatta.Name = "btnEspCompatta"
        resources.ApplyResources(Me.btnEspCompatta, "btnEspCompatta")
        '
        'btnStampa
        '
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.SubItemsExpandWidth = 14
        '
        'StepProgress
        '
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.StepVisibile = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'frmFabbisogni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.RibbonBarMain)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "frmFabbisogni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv_Fabbisogno As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Progetto_H As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Progetto_C As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Illuminazione As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEspCompleta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEspCompatta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
    Friend WithEvents TabPageAdv_FLDm As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
