<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrImpianto_Wizard_H
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImpianto_Wizard_H))
        Me.PanelRISC = New System.Windows.Forms.Panel()
        Me.txtMillesimi = New RensaTra.Controlli.LogicalTextBox()
        Me.lblMillesimi = New System.Windows.Forms.Label()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIdronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrElencoZoneAriaCanalizzata = New Termolog.ctrElencoZone()
        Me.CtrElencoZoneDiretto = New Termolog.ctrElencoZone()
        Me.CtrElencoZoneIdronico = New Termolog.ctrElencoZone()
        Me.PanelIdronico = New System.Windows.Forms.Panel()
        Me.chkUtilizzaXRaff1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtTargaIdronico = New System.Windows.Forms.TextBox()
        Me.lblTargaIdronico = New System.Windows.Forms.Label()
        Me.btnSelGenIdro = New System.Windows.Forms.Button()
        Me.chkRAD_H = New System.Windows.Forms.CheckBox()
        Me.chkPAN_H = New System.Windows.Forms.CheckBox()
        Me.chkFAN_H = New System.Windows.Forms.CheckBox()
        Me.cmbRisc_Idronico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelAriaCanalizzata = New System.Windows.Forms.Panel()
        Me.txtTargaAria = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblTargaAria = New System.Windows.Forms.Label()
        Me.cmbRisc_Aria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkARIA_H = New System.Windows.Forms.CheckBox()
        Me.PanelDiretto = New System.Windows.Forms.Panel()
        Me.chkUtilizzaXRaff2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtTargaDiretto = New System.Windows.Forms.TextBox()
        Me.lblTargaDiretto = New System.Windows.Forms.Label()
        Me.cmbRisc_Diretto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnSelGenDir = New System.Windows.Forms.Button()
        Me.chkCAM_H = New System.Windows.Forms.CheckBox()
        Me.chkSPLIT_H = New System.Windows.Forms.CheckBox()
        Me.PanelRisc_Top = New System.Windows.Forms.Panel()
        Me.tipImpianto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEscludiH = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAnnoH = New System.Windows.Forms.Label()
        Me.txtAnnoH = New RensaTra.Controlli.LogicalTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRISC.SuspendLayout()
        Me.PanelIdronico.SuspendLayout()
        Me.PanelAriaCanalizzata.SuspendLayout()
        Me.PanelDiretto.SuspendLayout()
        Me.PanelRisc_Top.SuspendLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelRISC
        '
        resources.ApplyResources(Me.PanelRISC, "PanelRISC")
        Me.PanelRISC.Controls.Add(Me.txtMillesimi)
        Me.PanelRISC.Controls.Add(Me.lblMillesimi)
        Me.PanelRISC.Controls.Add(Me.chkRipartisci)
        Me.PanelRISC.Controls.Add(Me.chkAria)
        Me.PanelRISC.Controls.Add(Me.chkIdronico)
        Me.PanelRISC.Controls.Add(Me.chkDiretto)
        Me.PanelRISC.Controls.Add(Me.CtrElencoZoneAriaCanalizzata)
        Me.PanelRISC.Controls.Add(Me.CtrElencoZoneDiretto)
        Me.PanelRISC.Controls.Add(Me.CtrElencoZoneIdronico)
        Me.PanelRISC.Controls.Add(Me.PanelIdronico)
        Me.PanelRISC.Controls.Add(Me.PanelAriaCanalizzata)
        Me.PanelRISC.Controls.Add(Me.PanelDiretto)
        Me.PanelRISC.Name = "PanelRISC"
        '
        'txtMillesimi
        '
        Me.txtMillesimi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMillesimi, "txtMillesimi")
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMillesimi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillesimi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtMillesimi.ValoreMaxValidazione = 0R
        Me.txtMillesimi.ValoreMinValidazione = 0R
        '
        'lblMillesimi
        '
        resources.ApplyResources(Me.lblMillesimi, "lblMillesimi")
        Me.lblMillesimi.Name = "lblMillesimi"
        '
        'chkRipartisci
        '
        resources.ApplyResources(Me.chkRipartisci, "chkRipartisci")
        '
        '
        '
        Me.chkRipartisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipartisci.Name = "chkRipartisci"
        Me.chkRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkAria
        '
        resources.ApplyResources(Me.chkAria, "chkAria")
        '
        '
        '
        Me.chkAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAria.ForeColor = System.Drawing.Color.Gray
        Me.chkAria.Name = "chkAria"
        '
        'chkIdronico
        '
        resources.ApplyResources(Me.chkIdronico, "chkIdronico")
        '
        '
        '
        Me.chkIdronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdronico.ForeColor = System.Drawing.Color.Gray
        Me.chkIdronico.Name = "chkIdronico"
        '
        'chkDiretto
        '
        resources.ApplyResources(Me.chkDiretto, "chkDiretto")
        '
        '
        '
        Me.chkDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiretto.ForeColor = System.Drawing.Color.Gray
        Me.chkDiretto.Name = "chkDiretto"
        '
        'CtrElencoZoneAriaCanalizzata
        '
        resources.ApplyResources(Me.CtrElencoZoneAriaCanalizzata, "CtrElencoZoneAriaCanalizzata")
        Me.CtrElencoZoneAriaCanalizzata.Name = "CtrElencoZoneAriaCanalizzata"
        Me.CtrElencoZoneAriaCanalizzata.Valori = ""
        '
        'CtrElencoZoneDiretto
        '
        resources.ApplyResources(Me.CtrElencoZoneDiretto, "CtrElencoZoneDiretto")
        Me.CtrElencoZoneDiretto.Name = "CtrElencoZoneDiretto"
        Me.CtrElencoZoneDiretto.Valori = ""
        '
        'CtrElencoZoneIdronico
        '
        resources.ApplyResources(Me.CtrElencoZoneIdronico, "CtrElencoZoneIdronico")
        Me.CtrElencoZoneIdronico.Name = "CtrElencoZoneIdronico"
        Me.CtrElencoZoneIdronico.Valori = ""
        '
        'PanelIdronico
        '
        resources.ApplyResources(Me.PanelIdronico, "PanelIdronico")
        Me.PanelIdronico.Controls.Add(Me.chkUtilizzaXRaff1)
        Me.PanelIdronico.Controls.Add(Me.txtTargaIdronico)
        Me.PanelIdronico.Controls.Add(Me.lblTargaIdronico)
        Me.PanelIdronico.Controls.Add(Me.btnSelGenIdro)
        Me.PanelIdronico.Controls.Add(Me.chkRAD_H)
        Me.PanelIdronico.Controls.Add(Me.chkPAN_H)
        Me.PanelIdronico.Controls.Add(Me.chkFAN_H)
        Me.PanelIdronico.Controls.Add(Me.cmbRisc_Idronico)
        Me.PanelIdronico.Name = "PanelIdronico"
        '
        'chkUtilizzaXRaff1
        '
        resources.ApplyResources(Me.chkUtilizzaXRaff1, "chkUtilizzaXRaff1")
        '
        '
        '
        Me.chkUtilizzaXRaff1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtilizzaXRaff1.Name = "chkUtilizzaXRaff1"
        Me.chkUtilizzaXRaff1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtTargaIdronico
        '
        resources.ApplyResources(Me.txtTargaIdronico, "txtTargaIdronico")
        Me.txtTargaIdronico.Name = "txtTargaIdronico"
        '
        'lblTargaIdronico
        '
        resources.ApplyResources(Me.lblTargaIdronico, "lblTargaIdronico")
        Me.lblTargaIdronico.Name = "lblTargaIdronico"
        '
        'btnSelGenIdro
        '
        Me.btnSelGenIdro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnSelGenIdro, "btnSelGenIdro")
        Me.btnSelGenIdro.Name = "btnSelGenIdro"
        Me.ToolTip1.SetToolTip(Me.btnSelGenIdro, resources.GetString("btnSelGenIdro.ToolTip"))
        Me.btnSelGenIdro.UseVisualStyleBackColor = True
        '
        'chkRAD_H
        '
        resources.ApplyResources(Me.chkRAD_H, "chkRAD_H")
        Me.chkRAD_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkRAD_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkRAD_H.Image = My.Resources.Resources.radiatori_
        Me.chkRAD_H.Name = "chkRAD_H"
        Me.chkRAD_H.UseVisualStyleBackColor = True
        '
        'chkPAN_H
        '
        resources.ApplyResources(Me.chkPAN_H, "chkPAN_H")
        Me.chkPAN_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkPAN_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkPAN_H.Image = My.Resources.Resources.pannelli_
        Me.chkPAN_H.Name = "chkPAN_H"
        Me.chkPAN_H.UseVisualStyleBackColor = True
        '
        'chkFAN_H
        '
        resources.ApplyResources(Me.chkFAN_H, "chkFAN_H")
        Me.chkFAN_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkFAN_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkFAN_H.Image = My.Resources.Resources.fancoil_
        Me.chkFAN_H.Name = "chkFAN_H"
        Me.chkFAN_H.UseVisualStyleBackColor = True
        '
        'cmbRisc_Idronico
        '
        Me.cmbRisc_Idronico.DisplayMember = "Text"
        Me.cmbRisc_Idronico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Idronico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Idronico.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRisc_Idronico, "cmbRisc_Idronico")
        Me.cmbRisc_Idronico.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Idronico.FormattingEnabled = True
        Me.cmbRisc_Idronico.Name = "cmbRisc_Idronico"
        Me.cmbRisc_Idronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Idronico, resources.GetString("cmbRisc_Idronico.ToolTip"))
        '
        'PanelAriaCanalizzata
        '
        resources.ApplyResources(Me.PanelAriaCanalizzata, "PanelAriaCanalizzata")
        Me.PanelAriaCanalizzata.Controls.Add(Me.txtTargaAria)
        Me.PanelAriaCanalizzata.Controls.Add(Me.Button2)
        Me.PanelAriaCanalizzata.Controls.Add(Me.lblTargaAria)
        Me.PanelAriaCanalizzata.Controls.Add(Me.cmbRisc_Aria)
        Me.PanelAriaCanalizzata.Controls.Add(Me.chkARIA_H)
        Me.PanelAriaCanalizzata.Name = "PanelAriaCanalizzata"
        '
        'txtTargaAria
        '
        resources.ApplyResources(Me.txtTargaAria, "txtTargaAria")
        Me.txtTargaAria.Name = "txtTargaAria"
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblTargaAria
        '
        resources.ApplyResources(Me.lblTargaAria, "lblTargaAria")
        Me.lblTargaAria.Name = "lblTargaAria"
        '
        'cmbRisc_Aria
        '
        Me.cmbRisc_Aria.DisplayMember = "Text"
        Me.cmbRisc_Aria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Aria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Aria.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRisc_Aria, "cmbRisc_Aria")
        Me.cmbRisc_Aria.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Aria.FormattingEnabled = True
        Me.cmbRisc_Aria.Name = "cmbRisc_Aria"
        Me.cmbRisc_Aria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Aria, resources.GetString("cmbRisc_Aria.ToolTip"))
        '
        'chkARIA_H
        '
        resources.ApplyResources(Me.chkARIA_H, "chkARIA_H")
        Me.chkARIA_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkARIA_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkARIA_H.Image = My.Resources.Resources.centrale_aria
        Me.chkARIA_H.Name = "chkARIA_H"
        Me.chkARIA_H.UseVisualStyleBackColor = True
        '
        'PanelDiretto
        '
        resources.ApplyResources(Me.PanelDiretto, "PanelDiretto")
        Me.PanelDiretto.Controls.Add(Me.chkUtilizzaXRaff2)
        Me.PanelDiretto.Controls.Add(Me.txtTargaDiretto)
        Me.PanelDiretto.Controls.Add(Me.lblTargaDiretto)
        Me.PanelDiretto.Controls.Add(Me.cmbRisc_Diretto)
        Me.PanelDiretto.Controls.Add(Me.btnSelGenDir)
        Me.PanelDiretto.Controls.Add(Me.chkCAM_H)
        Me.PanelDiretto.Controls.Add(Me.chkSPLIT_H)
        Me.PanelDiretto.Name = "PanelDiretto"
        '
        'chkUtilizzaXRaff2
        '
        resources.ApplyResources(Me.chkUtilizzaXRaff2, "chkUtilizzaXRaff2")
        '
        '
        '
        Me.chkUtilizzaXRaff2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtilizzaXRaff2.Name = "chkUtilizzaXRaff2"
        Me.chkUtilizzaXRaff2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtTargaDiretto
        '
        resources.ApplyResources(Me.txtTargaDiretto, "txtTargaDiretto")
        Me.txtTargaDiretto.Name = "txtTargaDiretto"
        '
        'lblTargaDiretto
        '
        resources.ApplyResources(Me.lblTargaDiretto, "lblTargaDiretto")
        Me.lblTargaDiretto.Name = "lblTargaDiretto"
        '
        'cmbRisc_Diretto
        '
        Me.cmbRisc_Diretto.DisplayMember = "Text"
        Me.cmbRisc_Diretto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Diretto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Diretto.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRisc_Diretto, "cmbRisc_Diretto")
        Me.cmbRisc_Diretto.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Diretto.FormattingEnabled = True
        Me.cmbRisc_Diretto.Name = "cmbRisc_Diretto"
        Me.cmbRisc_Diretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Diretto, resources.GetString("cmbRisc_Diretto.ToolTip"))
        '
        'btnSelGenDir
        '
        Me.btnSelGenDir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnSelGenDir, "btnSelGenDir")
        Me.btnSelGenDir.Name = "btnSelGenDir"
        Me.ToolTip1.SetToolTip(Me.btnSelGenDir, resources.GetString("btnSelGenDir.ToolTip"))
        Me.btnSelGenDir.UseVisualStyleBackColor = True
        '
        'chkCAM_H
        '
        resources.ApplyResources(Me.chkCAM_H, "chkCAM_H")
        Me.chkCAM_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkCAM_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkCAM_H.Image = My.Resources.Resources.camino_
        Me.chkCAM_H.Name = "chkCAM_H"
        Me.chkCAM_H.UseVisualStyleBackColor = True
        '
        'chkSPLIT_H
        '
        resources.ApplyResources(Me.chkSPLIT_H, "chkSPLIT_H")
        Me.chkSPLIT_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkSPLIT_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkSPLIT_H.Image = My.Resources.Resources.split
        Me.chkSPLIT_H.Name = "chkSPLIT_H"
        Me.chkSPLIT_H.UseVisualStyleBackColor = True
        '
        'PanelRisc_Top
        '
        Me.PanelRisc_Top.Controls.Add(Me.tipImpianto)
        Me.PanelRisc_Top.Controls.Add(Me.chkEscludiH)
        Me.PanelRisc_Top.Controls.Add(Me.lblAnnoH)
        Me.PanelRisc_Top.Controls.Add(Me.txtAnnoH)
        resources.ApplyResources(Me.PanelRisc_Top, "PanelRisc_Top")
        Me.PanelRisc_Top.Name = "PanelRisc_Top"
        '
        'tipImpianto
        '
        Me.tipImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipImpianto.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipImpianto, "tipImpianto")
        Me.tipImpianto.Name = "tipImpianto"
        Me.tipImpianto.TabStop = False
        '
        'chkEscludiH
        '
        resources.ApplyResources(Me.chkEscludiH, "chkEscludiH")
        '
        '
        '
        Me.chkEscludiH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEscludiH.Name = "chkEscludiH"
        Me.ToolTip1.SetToolTip(Me.chkEscludiH, resources.GetString("chkEscludiH.ToolTip"))
        '
        'lblAnnoH
        '
        resources.ApplyResources(Me.lblAnnoH, "lblAnnoH")
        Me.lblAnnoH.Name = "lblAnnoH"
        '
        'txtAnnoH
        '
        Me.txtAnnoH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAnnoH, "txtAnnoH")
        Me.txtAnnoH.Name = "txtAnnoH"
        Me.txtAnnoH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtAnnoH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtAnnoH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAnnoH.ValoreMaxValidazione = 0R
        Me.txtAnnoH.ValoreMinValidazione = 0R
        '
        'ctrImpianto_Wizard_H
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelRISC)
        Me.Controls.Add(Me.PanelRisc_Top)
        Me.Name = "ctrImpianto_Wizard_H"
        Me.PanelRISC.ResumeLayout(False)
        Me.PanelRISC.PerformLayout()
        Me.PanelIdronico.ResumeLayout(False)
        Me.PanelIdronico.PerformLayout()
        Me.PanelAriaCanalizzata.ResumeLayout(False)
        Me.PanelAriaCanalizzata.PerformLayout()
        Me.PanelDiretto.ResumeLayout(False)
        Me.PanelDiretto.PerformLayout()
        Me.PanelRisc_Top.ResumeLayout(False)
        Me.PanelRisc_Top.PerformLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelRISC As Panel
    Friend WithEvents CtrElencoZoneAriaCanalizzata As ctrElencoZone
    Friend WithEvents CtrElencoZoneDiretto As ctrElencoZone
    Friend WithEvents CtrElencoZoneIdronico As ctrElencoZone
    Friend WithEvents PanelIdronico As Panel
    Friend WithEvents chkRAD_H As CheckBox
    Friend WithEvents chkPAN_H As CheckBox
    Friend WithEvents chkFAN_H As CheckBox
    Private WithEvents cmbRisc_Idronico As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelAriaCanalizzata As Panel
    Private WithEvents cmbRisc_Aria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkARIA_H As CheckBox
    Friend WithEvents PanelDiretto As Panel
    Private WithEvents cmbRisc_Diretto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkCAM_H As CheckBox
    Friend WithEvents chkSPLIT_H As CheckBox
    Friend WithEvents PanelRisc_Top As Panel
    Friend WithEvents chkEscludiH As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtAnnoH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblAnnoH As Label
    Friend WithEvents chkDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdronico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnSelGenIdro As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnSelGenDir As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents tipImpianto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtMillesimi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblMillesimi As Label
    Friend WithEvents chkRipartisci As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTargaAria As TextBox
    Friend WithEvents lblTargaAria As Label
    Friend WithEvents txtTargaDiretto As TextBox
    Friend WithEvents lblTargaDiretto As Label
    Friend WithEvents txtTargaIdronico As TextBox
    Friend WithEvents lblTargaIdronico As Label
    Friend WithEvents chkUtilizzaXRaff1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUtilizzaXRaff2 As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
