<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFinestraSchermature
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFinestraSchermature))
        Me.PanelAltro = New System.Windows.Forms.Panel()
        Me.RadioRicavati = New System.Windows.Forms.RadioButton()
        Me.RadioDichiarati = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbPosizioneSchermatura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelRicavati = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTrasparenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelDichiarati = New System.Windows.Forms.Panel()
        Me.txtAlfa_e_d = New System.Windows.Forms.TextBox()
        Me.txtRo_e_d = New System.Windows.Forms.TextBox()
        Me.txtTau_e_d = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAlfa_e_b = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRo_e_b = New System.Windows.Forms.TextBox()
        Me.txtTau_e_b = New System.Windows.Forms.TextBox()
        Me.PanelTenda = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCoefficienteTrasmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbPosizioneTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelAltro.SuspendLayout()
        Me.PanelRicavati.SuspendLayout()
        Me.PanelDichiarati.SuspendLayout()
        Me.PanelTenda.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelAltro
        '
        resources.ApplyResources(Me.PanelAltro, "PanelAltro")
        Me.PanelAltro.Controls.Add(Me.RadioRicavati)
        Me.PanelAltro.Controls.Add(Me.RadioDichiarati)
        Me.PanelAltro.Controls.Add(Me.Label1)
        Me.PanelAltro.Controls.Add(Me.Label6)
        Me.PanelAltro.Controls.Add(Me.cmbPosizioneSchermatura)
        Me.PanelAltro.Controls.Add(Me.PanelRicavati)
        Me.PanelAltro.Controls.Add(Me.PanelDichiarati)
        Me.PanelAltro.Name = "PanelAltro"
        '
        'RadioRicavati
        '
        resources.ApplyResources(Me.RadioRicavati, "RadioRicavati")
        Me.RadioRicavati.Checked = True
        Me.RadioRicavati.Name = "RadioRicavati"
        Me.RadioRicavati.TabStop = True
        Me.RadioRicavati.UseVisualStyleBackColor = True
        '
        'RadioDichiarati
        '
        resources.ApplyResources(Me.RadioDichiarati, "RadioDichiarati")
        Me.RadioDichiarati.Name = "RadioDichiarati"
        Me.RadioDichiarati.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbPosizioneSchermatura
        '
        Me.cmbPosizioneSchermatura.DisplayMember = "Text"
        Me.cmbPosizioneSchermatura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneSchermatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneSchermatura.DropDownWidth = 450
        resources.ApplyResources(Me.cmbPosizioneSchermatura, "cmbPosizioneSchermatura")
        Me.cmbPosizioneSchermatura.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneSchermatura.FormattingEnabled = True
        Me.cmbPosizioneSchermatura.Name = "cmbPosizioneSchermatura"
        Me.cmbPosizioneSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelRicavati
        '
        resources.ApplyResources(Me.PanelRicavati, "PanelRicavati")
        Me.PanelRicavati.Controls.Add(Me.Label8)
        Me.PanelRicavati.Controls.Add(Me.cmbTrasparenza)
        Me.PanelRicavati.Controls.Add(Me.Label7)
        Me.PanelRicavati.Controls.Add(Me.cmbColore)
        Me.PanelRicavati.Name = "PanelRicavati"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbTrasparenza
        '
        Me.cmbTrasparenza.DisplayMember = "Text"
        Me.cmbTrasparenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTrasparenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTrasparenza, "cmbTrasparenza")
        Me.cmbTrasparenza.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasparenza.FormattingEnabled = True
        Me.cmbTrasparenza.Name = "cmbTrasparenza"
        Me.cmbTrasparenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelDichiarati
        '
        resources.ApplyResources(Me.PanelDichiarati, "PanelDichiarati")
        Me.PanelDichiarati.Controls.Add(Me.txtAlfa_e_d)
        Me.PanelDichiarati.Controls.Add(Me.txtRo_e_d)
        Me.PanelDichiarati.Controls.Add(Me.txtTau_e_d)
        Me.PanelDichiarati.Controls.Add(Me.Label25)
        Me.PanelDichiarati.Controls.Add(Me.Label5)
        Me.PanelDichiarati.Controls.Add(Me.Label21)
        Me.PanelDichiarati.Controls.Add(Me.Label13)
        Me.PanelDichiarati.Controls.Add(Me.Label14)
        Me.PanelDichiarati.Controls.Add(Me.Label19)
        Me.PanelDichiarati.Controls.Add(Me.Label20)
        Me.PanelDichiarati.Controls.Add(Me.Label12)
        Me.PanelDichiarati.Controls.Add(Me.Label18)
        Me.PanelDichiarati.Controls.Add(Me.Label17)
        Me.PanelDichiarati.Controls.Add(Me.Label10)
        Me.PanelDichiarati.Controls.Add(Me.Label16)
        Me.PanelDichiarati.Controls.Add(Me.Label15)
        Me.PanelDichiarati.Controls.Add(Me.txtAlfa_e_b)
        Me.PanelDichiarati.Controls.Add(Me.Label11)
        Me.PanelDichiarati.Controls.Add(Me.Label9)
        Me.PanelDichiarati.Controls.Add(Me.txtRo_e_b)
        Me.PanelDichiarati.Controls.Add(Me.txtTau_e_b)
        Me.PanelDichiarati.Name = "PanelDichiarati"
        '
        'txtAlfa_e_d
        '
        resources.ApplyResources(Me.txtAlfa_e_d, "txtAlfa_e_d")
        Me.txtAlfa_e_d.Name = "txtAlfa_e_d"
        '
        'txtRo_e_d
        '
        resources.ApplyResources(Me.txtRo_e_d, "txtRo_e_d")
        Me.txtRo_e_d.Name = "txtRo_e_d"
        '
        'txtTau_e_d
        '
        resources.ApplyResources(Me.txtTau_e_d, "txtTau_e_d")
        Me.txtTau_e_d.Name = "txtTau_e_d"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtAlfa_e_b
        '
        resources.ApplyResources(Me.txtAlfa_e_b, "txtAlfa_e_b")
        Me.txtAlfa_e_b.Name = "txtAlfa_e_b"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtRo_e_b
        '
        resources.ApplyResources(Me.txtRo_e_b, "txtRo_e_b")
        Me.txtRo_e_b.Name = "txtRo_e_b"
        '
        'txtTau_e_b
        '
        resources.ApplyResources(Me.txtTau_e_b, "txtTau_e_b")
        Me.txtTau_e_b.Name = "txtTau_e_b"
        '
        'PanelTenda
        '
        resources.ApplyResources(Me.PanelTenda, "PanelTenda")
        Me.PanelTenda.Controls.Add(Me.Label4)
        Me.PanelTenda.Controls.Add(Me.cmbCoefficienteTrasmissione)
        Me.PanelTenda.Controls.Add(Me.Label3)
        Me.PanelTenda.Controls.Add(Me.Label2)
        Me.PanelTenda.Controls.Add(Me.cmbPosizioneTenda)
        Me.PanelTenda.Controls.Add(Me.cmbTipoTenda)
        Me.PanelTenda.Name = "PanelTenda"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbCoefficienteTrasmissione
        '
        Me.cmbCoefficienteTrasmissione.DisplayMember = "Text"
        Me.cmbCoefficienteTrasmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCoefficienteTrasmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCoefficienteTrasmissione, "cmbCoefficienteTrasmissione")
        Me.cmbCoefficienteTrasmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbCoefficienteTrasmissione.FormattingEnabled = True
        Me.cmbCoefficienteTrasmissione.Name = "cmbCoefficienteTrasmissione"
        Me.cmbCoefficienteTrasmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbPosizioneTenda
        '
        Me.cmbPosizioneTenda.DisplayMember = "Text"
        Me.cmbPosizioneTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneTenda.DropDownWidth = 202
        resources.ApplyResources(Me.cmbPosizioneTenda, "cmbPosizioneTenda")
        Me.cmbPosizioneTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneTenda.FormattingEnabled = True
        Me.cmbPosizioneTenda.Name = "cmbPosizioneTenda"
        Me.cmbPosizioneTenda.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoTenda
        '
        Me.cmbTipoTenda.DisplayMember = "Text"
        Me.cmbTipoTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoTenda, "cmbTipoTenda")
        Me.cmbTipoTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTenda.FormattingEnabled = True
        Me.cmbTipoTenda.Name = "cmbTipoTenda"
        Me.cmbTipoTenda.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ctrFinestraSchermature
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PanelAltro)
        Me.Controls.Add(Me.PanelTenda)
        Me.Name = "ctrFinestraSchermature"
        Me.PanelAltro.ResumeLayout(False)
        Me.PanelAltro.PerformLayout()
        Me.PanelRicavati.ResumeLayout(False)
        Me.PanelRicavati.PerformLayout()
        Me.PanelDichiarati.ResumeLayout(False)
        Me.PanelDichiarati.PerformLayout()
        Me.PanelTenda.ResumeLayout(False)
        Me.PanelTenda.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelAltro As System.Windows.Forms.Panel
    Friend WithEvents PanelDichiarati As System.Windows.Forms.Panel
    Friend WithEvents txtAlfa_e_d As System.Windows.Forms.TextBox
    Friend WithEvents txtRo_e_d As System.Windows.Forms.TextBox
    Friend WithEvents txtTau_e_d As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAlfa_e_b As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRo_e_b As System.Windows.Forms.TextBox
    Friend WithEvents txtTau_e_b As System.Windows.Forms.TextBox
    Friend WithEvents PanelRicavati As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTrasparenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents RadioRicavati As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDichiarati As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPosizioneSchermatura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelTenda As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCoefficienteTrasmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPosizioneTenda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoTenda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
