<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImpianto_Wizard_C
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImpianto_Wizard_C))
        Me.PanelRAFF = New System.Windows.Forms.Panel()
        Me.txtMillesimi = New RensaTra.Controlli.LogicalTextBox()
        Me.lblMillesimi = New System.Windows.Forms.Label()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrElencoZoneIdronico = New Termolog.ctrElencoZone()
        Me.CtrElencoZoneAriaCanalizzata = New Termolog.ctrElencoZone()
        Me.CtrElencoZoneDiretto = New Termolog.ctrElencoZone()
        Me.chkIdronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelIdronico = New System.Windows.Forms.Panel()
        Me.txtTargaIdronico = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblTargaIdronico = New System.Windows.Forms.Label()
        Me.chkPAN_C = New System.Windows.Forms.CheckBox()
        Me.cmbRaff_Idronica = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkFAN_C = New System.Windows.Forms.CheckBox()
        Me.lblPDCRev2 = New System.Windows.Forms.Label()
        Me.PanelAriaCanalizzata = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkARIA_C = New System.Windows.Forms.CheckBox()
        Me.txtTargaCanalizzata = New System.Windows.Forms.TextBox()
        Me.lblTargaCanalizzata = New System.Windows.Forms.Label()
        Me.cmbRaff_Aria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelDiretto = New System.Windows.Forms.Panel()
        Me.txtTargaDiretto = New System.Windows.Forms.TextBox()
        Me.lblTargaDiretto = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkSPLIT_C = New System.Windows.Forms.CheckBox()
        Me.cmbRaff_Diretto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPDCRev1 = New System.Windows.Forms.Label()
        Me.PanelRAFF_Top = New System.Windows.Forms.Panel()
        Me.tipImpianto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtAnnoC = New RensaTra.Controlli.LogicalTextBox()
        Me.lblAnnoC = New System.Windows.Forms.Label()
        Me.chkEscludiC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRAFF.SuspendLayout()
        Me.PanelIdronico.SuspendLayout()
        Me.PanelAriaCanalizzata.SuspendLayout()
        Me.PanelDiretto.SuspendLayout()
        Me.PanelRAFF_Top.SuspendLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelRAFF
        '
        resources.ApplyResources(Me.PanelRAFF, "PanelRAFF")
        Me.PanelRAFF.Controls.Add(Me.txtMillesimi)
        Me.PanelRAFF.Controls.Add(Me.lblMillesimi)
        Me.PanelRAFF.Controls.Add(Me.chkRipartisci)
        Me.PanelRAFF.Controls.Add(Me.CtrElencoZoneIdronico)
        Me.PanelRAFF.Controls.Add(Me.CtrElencoZoneAriaCanalizzata)
        Me.PanelRAFF.Controls.Add(Me.CtrElencoZoneDiretto)
        Me.PanelRAFF.Controls.Add(Me.chkIdronico)
        Me.PanelRAFF.Controls.Add(Me.chkAria)
        Me.PanelRAFF.Controls.Add(Me.chkDiretto)
        Me.PanelRAFF.Controls.Add(Me.PanelIdronico)
        Me.PanelRAFF.Controls.Add(Me.PanelAriaCanalizzata)
        Me.PanelRAFF.Controls.Add(Me.PanelDiretto)
        Me.PanelRAFF.Name = "PanelRAFF"
        '
        'txtMillesimi
        '
        Me.txtMillesimi.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtMillesimi, "txtMillesimi")
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtMillesimi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillesimi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtMillesimi.ValoreMaxValidazione = 0.0R
        Me.txtMillesimi.ValoreMinValidazione = 0.0R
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
        'CtrElencoZoneIdronico
        '
        resources.ApplyResources(Me.CtrElencoZoneIdronico, "CtrElencoZoneIdronico")
        Me.CtrElencoZoneIdronico.Name = "CtrElencoZoneIdronico"
        Me.CtrElencoZoneIdronico.Valori = ""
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
        'chkIdronico
        '
        resources.ApplyResources(Me.chkIdronico, "chkIdronico")
        '
        '
        '
        Me.chkIdronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdronico.ForeColor = System.Drawing.Color.Gray
        Me.chkIdronico.Name = "chkIdronico"
        Me.chkIdronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.chkAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkDiretto
        '
        resources.ApplyResources(Me.chkDiretto, "chkDiretto")
        '
        '
        '
        Me.chkDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiretto.Checked = True
        Me.chkDiretto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiretto.CheckValue = "Y"
        Me.chkDiretto.ForeColor = System.Drawing.Color.Gray
        Me.chkDiretto.Name = "chkDiretto"
        Me.chkDiretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelIdronico
        '
        Me.PanelIdronico.Controls.Add(Me.txtTargaIdronico)
        Me.PanelIdronico.Controls.Add(Me.Button3)
        Me.PanelIdronico.Controls.Add(Me.lblTargaIdronico)
        Me.PanelIdronico.Controls.Add(Me.chkPAN_C)
        Me.PanelIdronico.Controls.Add(Me.cmbRaff_Idronica)
        Me.PanelIdronico.Controls.Add(Me.chkFAN_C)
        Me.PanelIdronico.Controls.Add(Me.lblPDCRev2)
        resources.ApplyResources(Me.PanelIdronico, "PanelIdronico")
        Me.PanelIdronico.Name = "PanelIdronico"
        '
        'txtTargaIdronico
        '
        resources.ApplyResources(Me.txtTargaIdronico, "txtTargaIdronico")
        Me.txtTargaIdronico.Name = "txtTargaIdronico"
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'lblTargaIdronico
        '
        resources.ApplyResources(Me.lblTargaIdronico, "lblTargaIdronico")
        Me.lblTargaIdronico.Name = "lblTargaIdronico"
        '
        'chkPAN_C
        '
        resources.ApplyResources(Me.chkPAN_C, "chkPAN_C")
        Me.chkPAN_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkPAN_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkPAN_C.Image = My.Resources.Resources.pannelli_
        Me.chkPAN_C.Name = "chkPAN_C"
        Me.chkPAN_C.UseVisualStyleBackColor = True
        '
        'cmbRaff_Idronica
        '
        Me.cmbRaff_Idronica.DisplayMember = "Text"
        Me.cmbRaff_Idronica.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Idronica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Idronica.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRaff_Idronica, "cmbRaff_Idronica")
        Me.cmbRaff_Idronica.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Idronica.FormattingEnabled = True
        Me.cmbRaff_Idronica.Name = "cmbRaff_Idronica"
        Me.cmbRaff_Idronica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Idronica, resources.GetString("cmbRaff_Idronica.ToolTip"))
        '
        'chkFAN_C
        '
        resources.ApplyResources(Me.chkFAN_C, "chkFAN_C")
        Me.chkFAN_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkFAN_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkFAN_C.Image = My.Resources.Resources.fancoil_
        Me.chkFAN_C.Name = "chkFAN_C"
        Me.chkFAN_C.UseVisualStyleBackColor = True
        '
        'lblPDCRev2
        '
        resources.ApplyResources(Me.lblPDCRev2, "lblPDCRev2")
        Me.lblPDCRev2.Name = "lblPDCRev2"
        '
        'PanelAriaCanalizzata
        '
        Me.PanelAriaCanalizzata.Controls.Add(Me.Button1)
        Me.PanelAriaCanalizzata.Controls.Add(Me.chkARIA_C)
        Me.PanelAriaCanalizzata.Controls.Add(Me.txtTargaCanalizzata)
        Me.PanelAriaCanalizzata.Controls.Add(Me.lblTargaCanalizzata)
        Me.PanelAriaCanalizzata.Controls.Add(Me.cmbRaff_Aria)
        resources.ApplyResources(Me.PanelAriaCanalizzata, "PanelAriaCanalizzata")
        Me.PanelAriaCanalizzata.Name = "PanelAriaCanalizzata"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkARIA_C
        '
        resources.ApplyResources(Me.chkARIA_C, "chkARIA_C")
        Me.chkARIA_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkARIA_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkARIA_C.Image = My.Resources.Resources.aria_
        Me.chkARIA_C.Name = "chkARIA_C"
        Me.chkARIA_C.UseVisualStyleBackColor = True
        '
        'txtTargaCanalizzata
        '
        resources.ApplyResources(Me.txtTargaCanalizzata, "txtTargaCanalizzata")
        Me.txtTargaCanalizzata.Name = "txtTargaCanalizzata"
        '
        'lblTargaCanalizzata
        '
        resources.ApplyResources(Me.lblTargaCanalizzata, "lblTargaCanalizzata")
        Me.lblTargaCanalizzata.Name = "lblTargaCanalizzata"
        '
        'cmbRaff_Aria
        '
        Me.cmbRaff_Aria.DisplayMember = "Text"
        Me.cmbRaff_Aria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Aria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Aria.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRaff_Aria, "cmbRaff_Aria")
        Me.cmbRaff_Aria.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Aria.FormattingEnabled = True
        Me.cmbRaff_Aria.Name = "cmbRaff_Aria"
        Me.cmbRaff_Aria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Aria, resources.GetString("cmbRaff_Aria.ToolTip"))
        '
        'PanelDiretto
        '
        Me.PanelDiretto.Controls.Add(Me.txtTargaDiretto)
        Me.PanelDiretto.Controls.Add(Me.lblTargaDiretto)
        Me.PanelDiretto.Controls.Add(Me.Button2)
        Me.PanelDiretto.Controls.Add(Me.chkSPLIT_C)
        Me.PanelDiretto.Controls.Add(Me.cmbRaff_Diretto)
        Me.PanelDiretto.Controls.Add(Me.lblPDCRev1)
        resources.ApplyResources(Me.PanelDiretto, "PanelDiretto")
        Me.PanelDiretto.Name = "PanelDiretto"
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
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'chkSPLIT_C
        '
        resources.ApplyResources(Me.chkSPLIT_C, "chkSPLIT_C")
        Me.chkSPLIT_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkSPLIT_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkSPLIT_C.Image = My.Resources.Resources.split
        Me.chkSPLIT_C.Name = "chkSPLIT_C"
        Me.chkSPLIT_C.UseVisualStyleBackColor = True
        '
        'cmbRaff_Diretto
        '
        Me.cmbRaff_Diretto.DisplayMember = "Text"
        Me.cmbRaff_Diretto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Diretto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Diretto.DropDownWidth = 400
        resources.ApplyResources(Me.cmbRaff_Diretto, "cmbRaff_Diretto")
        Me.cmbRaff_Diretto.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Diretto.FormattingEnabled = True
        Me.cmbRaff_Diretto.Name = "cmbRaff_Diretto"
        Me.cmbRaff_Diretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Diretto, resources.GetString("cmbRaff_Diretto.ToolTip"))
        '
        'lblPDCRev1
        '
        resources.ApplyResources(Me.lblPDCRev1, "lblPDCRev1")
        Me.lblPDCRev1.Name = "lblPDCRev1"
        '
        'PanelRAFF_Top
        '
        Me.PanelRAFF_Top.Controls.Add(Me.tipImpianto)
        Me.PanelRAFF_Top.Controls.Add(Me.txtAnnoC)
        Me.PanelRAFF_Top.Controls.Add(Me.lblAnnoC)
        Me.PanelRAFF_Top.Controls.Add(Me.chkEscludiC)
        resources.ApplyResources(Me.PanelRAFF_Top, "PanelRAFF_Top")
        Me.PanelRAFF_Top.Name = "PanelRAFF_Top"
        '
        'tipImpianto
        '
        Me.tipImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipImpianto.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipImpianto, "tipImpianto")
        Me.tipImpianto.Name = "tipImpianto"
        Me.tipImpianto.TabStop = False
        '
        'txtAnnoC
        '
        Me.txtAnnoC.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAnnoC, "txtAnnoC")
        Me.txtAnnoC.Name = "txtAnnoC"
        Me.txtAnnoC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtAnnoC.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtAnnoC.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAnnoC.ValoreMaxValidazione = 0.0R
        Me.txtAnnoC.ValoreMinValidazione = 0.0R
        '
        'lblAnnoC
        '
        resources.ApplyResources(Me.lblAnnoC, "lblAnnoC")
        Me.lblAnnoC.Name = "lblAnnoC"
        '
        'chkEscludiC
        '
        resources.ApplyResources(Me.chkEscludiC, "chkEscludiC")
        '
        '
        '
        Me.chkEscludiC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEscludiC.Name = "chkEscludiC"
        Me.chkEscludiC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkEscludiC, resources.GetString("chkEscludiC.ToolTip"))
        '
        'ctrImpianto_Wizard_C
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelRAFF)
        Me.Controls.Add(Me.PanelRAFF_Top)
        Me.Name = "ctrImpianto_Wizard_C"
        Me.PanelRAFF.ResumeLayout(False)
        Me.PanelRAFF.PerformLayout()
        Me.PanelIdronico.ResumeLayout(False)
        Me.PanelIdronico.PerformLayout()
        Me.PanelAriaCanalizzata.ResumeLayout(False)
        Me.PanelAriaCanalizzata.PerformLayout()
        Me.PanelDiretto.ResumeLayout(False)
        Me.PanelDiretto.PerformLayout()
        Me.PanelRAFF_Top.ResumeLayout(False)
        Me.PanelRAFF_Top.PerformLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelRAFF As Panel
    Friend WithEvents PanelIdronico As Panel
    Friend WithEvents chkPAN_C As CheckBox
    Friend WithEvents chkFAN_C As CheckBox
    Friend WithEvents PanelAriaCanalizzata As Panel
    Friend WithEvents chkARIA_C As CheckBox
    Private WithEvents cmbRaff_Idronica As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelDiretto As Panel
    Friend WithEvents chkSPLIT_C As CheckBox
    Friend WithEvents PanelRAFF_Top As Panel
    Friend WithEvents txtAnnoC As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblAnnoC As Label
    Friend WithEvents chkEscludiC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdronico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbRaff_Aria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbRaff_Diretto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrElencoZoneIdronico As ctrElencoZone
    Friend WithEvents CtrElencoZoneAriaCanalizzata As ctrElencoZone
    Friend WithEvents CtrElencoZoneDiretto As ctrElencoZone
    Friend WithEvents Button3 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents tipImpianto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtMillesimi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblMillesimi As Label
    Friend WithEvents chkRipartisci As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTargaIdronico As TextBox
    Friend WithEvents lblTargaIdronico As Label
    Friend WithEvents txtTargaCanalizzata As TextBox
    Friend WithEvents lblTargaCanalizzata As Label
    Friend WithEvents txtTargaDiretto As TextBox
    Friend WithEvents lblTargaDiretto As Label
    Friend WithEvents lblPDCRev2 As Label
    Friend WithEvents lblPDCRev1 As Label
End Class
