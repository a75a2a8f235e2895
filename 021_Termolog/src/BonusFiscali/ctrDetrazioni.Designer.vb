Namespace BonusFiscali
Partial Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabControlDetrazioni As Syncfusion.Windows.Forms.Tools.TabControlAdv

    'Richiesto da Progettazione Windows Form
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDetrazioni))
        Me.TabDettagli = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabVerifiche = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelAssistenteVirtualeFumetto = New System.Windows.Forms.Panel()
        Me.btnFum = New System.Windows.Forms.Button()
        Me.btnChiudiFumetto = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.lblFumetto = New System.Windows.Forms.Label()
        Me.lblAssistenteContaNonVer = New System.Windows.Forms.Label()
        Me.PanelAssistenteVirtuale = New System.Windows.Forms.PictureBox()
        Me.PanelAssistenteVirtualeVero = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControlDetrazioni = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabValutazione = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabMassimali = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabVerifiche90 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelAssistenteVirtualeFumetto90 = New System.Windows.Forms.Panel()
        Me.btnFum90 = New System.Windows.Forms.Button()
        Me.btnChiudiFumetto90 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.lblFumetto90 = New System.Windows.Forms.Label()
        Me.lblAssistenteContaNonVer90 = New System.Windows.Forms.Label()
        Me.PanelAssistenteVirtuale90 = New System.Windows.Forms.PictureBox()
        Me.PanelAssistenteVirtualeVero90 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabOpzioni = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.PanelScenario = New System.Windows.Forms.Panel()
        Me.cmbScenario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblScenario = New System.Windows.Forms.Label()
        Me.TabVerifiche.SuspendLayout()
        Me.PanelAssistenteVirtualeFumetto.SuspendLayout()
        CType(Me.PanelAssistenteVirtuale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAssistenteVirtualeVero.SuspendLayout()
        CType(Me.TabControlDetrazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlDetrazioni.SuspendLayout()
        Me.TabVerifiche90.SuspendLayout()
        Me.PanelAssistenteVirtualeFumetto90.SuspendLayout()
        CType(Me.PanelAssistenteVirtuale90, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAssistenteVirtualeVero90.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelScenario.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabDettagli
        '
        resources.ApplyResources(Me.TabDettagli, "TabDettagli")
        Me.TabDettagli.Image = My.Resources.Resources.wizard_confronta_24
        Me.TabDettagli.ImageSize = New System.Drawing.Size(24, 24)
        Me.TabDettagli.Name = "TabDettagli"
        Me.TabDettagli.ShowCloseButton = False
        Me.TabDettagli.ThemesEnabled = False
        '
        'TabVerifiche
        '
        resources.ApplyResources(Me.TabVerifiche, "TabVerifiche")
        Me.TabVerifiche.Controls.Add(Me.PanelAssistenteVirtualeFumetto)
        Me.TabVerifiche.Controls.Add(Me.lblAssistenteContaNonVer)
        Me.TabVerifiche.Controls.Add(Me.PanelAssistenteVirtuale)
        Me.TabVerifiche.Controls.Add(Me.PanelAssistenteVirtualeVero)
        Me.TabVerifiche.Image = My.Resources.Resources.verifica_32
        Me.TabVerifiche.ImageSize = New System.Drawing.Size(24, 24)
        Me.TabVerifiche.Name = "TabVerifiche"
        Me.TabVerifiche.ShowCloseButton = False
        Me.TabVerifiche.TabBackColor = System.Drawing.Color.White
        Me.TabVerifiche.ThemesEnabled = False
        '
        'PanelAssistenteVirtualeFumetto
        '
        Me.PanelAssistenteVirtualeFumetto.Controls.Add(Me.btnFum)
        Me.PanelAssistenteVirtualeFumetto.Controls.Add(Me.btnChiudiFumetto)
        Me.PanelAssistenteVirtualeFumetto.Controls.Add(Me.lblFumetto)
        Me.PanelAssistenteVirtualeFumetto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelAssistenteVirtualeFumetto, "PanelAssistenteVirtualeFumetto")
        Me.PanelAssistenteVirtualeFumetto.Name = "PanelAssistenteVirtualeFumetto"
        '
        'btnFum
        '
        resources.ApplyResources(Me.btnFum, "btnFum")
        Me.btnFum.Name = "btnFum"
        Me.btnFum.UseVisualStyleBackColor = True
        '
        'btnChiudiFumetto
        '
        resources.ApplyResources(Me.btnChiudiFumetto, "btnChiudiFumetto")
        Me.btnChiudiFumetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnChiudiFumetto.Name = "btnChiudiFumetto"
        Me.btnChiudiFumetto.Symbol = "57676"
        Me.btnChiudiFumetto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'lblFumetto
        '
        resources.ApplyResources(Me.lblFumetto, "lblFumetto")
        Me.lblFumetto.Name = "lblFumetto"
        '
        'lblAssistenteContaNonVer
        '
        resources.ApplyResources(Me.lblAssistenteContaNonVer, "lblAssistenteContaNonVer")
        Me.lblAssistenteContaNonVer.BackColor = System.Drawing.Color.Transparent
        Me.lblAssistenteContaNonVer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssistenteContaNonVer.ForeColor = System.Drawing.Color.Red
        Me.lblAssistenteContaNonVer.Name = "lblAssistenteContaNonVer"
        Me.lblAssistenteContaNonVer.UseCompatibleTextRendering = True
        '
        'PanelAssistenteVirtuale
        '
        resources.ApplyResources(Me.PanelAssistenteVirtuale, "PanelAssistenteVirtuale")
        Me.PanelAssistenteVirtuale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelAssistenteVirtuale.Name = "PanelAssistenteVirtuale"
        Me.PanelAssistenteVirtuale.TabStop = False
        '
        'PanelAssistenteVirtualeVero
        '
        resources.ApplyResources(Me.PanelAssistenteVirtualeVero, "PanelAssistenteVirtualeVero")
        Me.PanelAssistenteVirtualeVero.Controls.Add(Me.Label1)
        Me.PanelAssistenteVirtualeVero.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelAssistenteVirtualeVero.Name = "PanelAssistenteVirtualeVero"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabControlDetrazioni
        '
        Me.TabControlDetrazioni.ActiveTabColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.TabControlDetrazioni, "TabControlDetrazioni")
        Me.TabControlDetrazioni.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlDetrazioni.AdjustTopGap = 1
        Me.TabControlDetrazioni.BeforeTouchSize = New System.Drawing.Size(1035, 560)
        Me.TabControlDetrazioni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlDetrazioni.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlDetrazioni.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlDetrazioni.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlDetrazioni.CloseTabOnMiddleClick = False
        Me.TabControlDetrazioni.Controls.Add(Me.TabValutazione)
        Me.TabControlDetrazioni.Controls.Add(Me.TabMassimali)
        Me.TabControlDetrazioni.Controls.Add(Me.TabVerifiche)
        Me.TabControlDetrazioni.Controls.Add(Me.TabVerifiche90)
        Me.TabControlDetrazioni.Controls.Add(Me.TabDettagli)
        Me.TabControlDetrazioni.Controls.Add(Me.TabOpzioni)
        Me.TabControlDetrazioni.FocusOnTabClick = False
        Me.TabControlDetrazioni.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlDetrazioni.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlDetrazioni.Name = "TabControlDetrazioni"
        Me.TabControlDetrazioni.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlDetrazioni.ShowSeparator = True
        Me.TabControlDetrazioni.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlDetrazioni.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlDetrazioni.ThemeName = "TabRendererMetro"
        Me.TabControlDetrazioni.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlDetrazioni.ThemeStyle.PrimitiveButtonStyle.PressedBackColor = System.Drawing.Color.White
        Me.TabControlDetrazioni.ThemeStyle.TabStyle.DisabledActiveForeColor = System.Drawing.Color.White
        '
        'TabValutazione
        '
        resources.ApplyResources(Me.TabValutazione, "TabValutazione")
        Me.TabValutazione.Image = Nothing
        Me.TabValutazione.ImageSize = New System.Drawing.Size(24, 24)
        Me.TabValutazione.Name = "TabValutazione"
        Me.TabValutazione.ShowCloseButton = False
        Me.TabValutazione.ThemesEnabled = False
        '
        'TabMassimali
        '
        Me.TabMassimali.Image = Nothing
        Me.TabMassimali.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabMassimali, "TabMassimali")
        Me.TabMassimali.Name = "TabMassimali"
        Me.TabMassimali.ShowCloseButton = False
        Me.TabMassimali.ThemesEnabled = False
        '
        'TabVerifiche90
        '
        resources.ApplyResources(Me.TabVerifiche90, "TabVerifiche90")
        Me.TabVerifiche90.Controls.Add(Me.PanelAssistenteVirtualeFumetto90)
        Me.TabVerifiche90.Controls.Add(Me.lblAssistenteContaNonVer90)
        Me.TabVerifiche90.Controls.Add(Me.PanelAssistenteVirtuale90)
        Me.TabVerifiche90.Controls.Add(Me.PanelAssistenteVirtualeVero90)
        Me.TabVerifiche90.Image = Nothing
        Me.TabVerifiche90.ImageSize = New System.Drawing.Size(24, 24)
        Me.TabVerifiche90.Name = "TabVerifiche90"
        Me.TabVerifiche90.ShowCloseButton = False
        Me.TabVerifiche90.TabBackColor = System.Drawing.Color.White
        Me.TabVerifiche90.ThemesEnabled = False
        '
        'PanelAssistenteVirtualeFumetto90
        '
        Me.PanelAssistenteVirtualeFumetto90.Controls.Add(Me.btnFum90)
        Me.PanelAssistenteVirtualeFumetto90.Controls.Add(Me.btnChiudiFumetto90)
        Me.PanelAssistenteVirtualeFumetto90.Controls.Add(Me.lblFumetto90)
        Me.PanelAssistenteVirtualeFumetto90.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelAssistenteVirtualeFumetto90, "PanelAssistenteVirtualeFumetto90")
        Me.PanelAssistenteVirtualeFumetto90.Name = "PanelAssistenteVirtualeFumetto90"
        '
        'btnFum90
        '
        resources.ApplyResources(Me.btnFum90, "btnFum90")
        Me.btnFum90.Name = "btnFum90"
        Me.btnFum90.UseVisualStyleBackColor = True
        '
        'btnChiudiFumetto90
        '
        resources.ApplyResources(Me.btnChiudiFumetto90, "btnChiudiFumetto90")
        Me.btnChiudiFumetto90.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnChiudiFumetto90.Name = "btnChiudiFumetto90"
        Me.btnChiudiFumetto90.Symbol = "57676"
        Me.btnChiudiFumetto90.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'lblFumetto90
        '
        resources.ApplyResources(Me.lblFumetto90, "lblFumetto90")
        Me.lblFumetto90.Name = "lblFumetto90"
        '
        'lblAssistenteContaNonVer90
        '
        resources.ApplyResources(Me.lblAssistenteContaNonVer90, "lblAssistenteContaNonVer90")
        Me.lblAssistenteContaNonVer90.BackColor = System.Drawing.Color.Transparent
        Me.lblAssistenteContaNonVer90.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssistenteContaNonVer90.ForeColor = System.Drawing.Color.Red
        Me.lblAssistenteContaNonVer90.Name = "lblAssistenteContaNonVer90"
        Me.lblAssistenteContaNonVer90.UseCompatibleTextRendering = True
        '
        'PanelAssistenteVirtuale90
        '
        resources.ApplyResources(Me.PanelAssistenteVirtuale90, "PanelAssistenteVirtuale90")
        Me.PanelAssistenteVirtuale90.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelAssistenteVirtuale90.Name = "PanelAssistenteVirtuale90"
        Me.PanelAssistenteVirtuale90.TabStop = False
        '
        'PanelAssistenteVirtualeVero90
        '
        resources.ApplyResources(Me.PanelAssistenteVirtualeVero90, "PanelAssistenteVirtualeVero90")
        Me.PanelAssistenteVirtualeVero90.Controls.Add(Me.Label2)
        Me.PanelAssistenteVirtualeVero90.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelAssistenteVirtualeVero90.Name = "PanelAssistenteVirtualeVero90"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TabOpzioni
        '
        Me.TabOpzioni.Image = Nothing
        Me.TabOpzioni.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabOpzioni, "TabOpzioni")
        Me.TabOpzioni.Name = "TabOpzioni"
        Me.TabOpzioni.ShowCloseButton = False
        Me.TabOpzioni.ThemesEnabled = False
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
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Controls.Add(Me.lblTitolo)
        Me.PanelTop.Controls.Add(Me.PanelScenario)
        Me.PanelTop.Name = "PanelTop"
        '
        'lblTitolo
        '
        Me.lblTitolo.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTitolo.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.lblTitolo.BackgroundStyle.BorderBottomWidth = 1
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingBottom = 5
        Me.lblTitolo.PaddingLeft = 5
        Me.lblTitolo.PaddingTop = 5
        '
        'PanelScenario
        '
        Me.PanelScenario.BackColor = System.Drawing.Color.White
        Me.PanelScenario.Controls.Add(Me.cmbScenario)
        Me.PanelScenario.Controls.Add(Me.lblScenario)
        resources.ApplyResources(Me.PanelScenario, "PanelScenario")
        Me.PanelScenario.Name = "PanelScenario"
        '
        'cmbScenario
        '
        Me.cmbScenario.DisplayMember = "Text"
        Me.cmbScenario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbScenario, "cmbScenario")
        Me.cmbScenario.ForeColor = System.Drawing.Color.Black
        Me.cmbScenario.FormattingEnabled = True
        Me.cmbScenario.Name = "cmbScenario"
        Me.cmbScenario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblScenario
        '
        resources.ApplyResources(Me.lblScenario, "lblScenario")
        Me.lblScenario.Name = "lblScenario"
        '
        'ctrDetrazioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.TabControlDetrazioni)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "ctrDetrazioni"
        Me.TabVerifiche.ResumeLayout(False)
        Me.PanelAssistenteVirtualeFumetto.ResumeLayout(False)
        CType(Me.PanelAssistenteVirtuale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAssistenteVirtualeVero.ResumeLayout(False)
        Me.PanelAssistenteVirtualeVero.PerformLayout()
        CType(Me.TabControlDetrazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlDetrazioni.ResumeLayout(False)
        Me.TabVerifiche90.ResumeLayout(False)
        Me.PanelAssistenteVirtualeFumetto90.ResumeLayout(False)
        CType(Me.PanelAssistenteVirtuale90, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAssistenteVirtualeVero90.ResumeLayout(False)
        Me.PanelAssistenteVirtualeVero90.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelScenario.ResumeLayout(False)
        Me.PanelScenario.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TabVerifiche As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
    Private WithEvents TabValutazione As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents PanelTop As System.Windows.Forms.Panel
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelScenario As System.Windows.Forms.Panel
    Private WithEvents cmbScenario As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblScenario As System.Windows.Forms.Label
    Private WithEvents TabMassimali As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents TabDettagli As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabVerifiche90 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents TabOpzioni As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelAssistenteVirtualeVero As Panel
    Friend WithEvents PanelAssistenteVirtuale As PictureBox
    Friend WithEvents lblAssistenteContaNonVer As Label
    Friend WithEvents Label1 As Label
End Class
End Namespace
