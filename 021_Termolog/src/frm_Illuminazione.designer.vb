<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Illuminazione
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'NOTA: la procedura che segue è necessaria per Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Illuminazione))
        Me.cmbSistemaAccensione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkValutaIlluminazioneEsterna = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPotenzaApparecchi_IlluminazioneEsterna = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = New System.Windows.Forms.CheckBox()
        Me.chkEdificioFacciataVetrataADoppiaPelle = New System.Windows.Forms.CheckBox()
        Me.txtFattoreTrasmissioneLuminosa = New System.Windows.Forms.TextBox()
        Me.txtFattoreTelaio = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel_DoppiaPelle = New System.Windows.Forms.Panel()
        Me.PanelIlluminazioneEsterna = New System.Windows.Forms.Panel()
        Me.chkCened2 = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtK3 = New System.Windows.Forms.TextBox()
        Me.txtK2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBoxK2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxK3 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxPDF_Illuminazione = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAnnoInstallazione = New System.Windows.Forms.TextBox()
        Me.txtCodiceCatasto = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel_DoppiaPelle.SuspendLayout()
        Me.PanelIlluminazioneEsterna.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxK3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPDF_Illuminazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbSistemaAccensione
        '
        Me.cmbSistemaAccensione.DisplayMember = "Text"
        Me.cmbSistemaAccensione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaAccensione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistemaAccensione.DropDownWidth = 99
        Me.cmbSistemaAccensione.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaAccensione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSistemaAccensione, "cmbSistemaAccensione")
        Me.cmbSistemaAccensione.Name = "cmbSistemaAccensione"
        Me.cmbSistemaAccensione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.BackColor = System.Drawing.Color.Transparent
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.BackColor = System.Drawing.Color.Transparent
        Me.cmdAnnulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkValutaIlluminazioneEsterna
        '
        resources.ApplyResources(Me.chkValutaIlluminazioneEsterna, "chkValutaIlluminazioneEsterna")
        Me.chkValutaIlluminazioneEsterna.Name = "chkValutaIlluminazioneEsterna"
        Me.chkValutaIlluminazioneEsterna.UseVisualStyleBackColor = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'txtPotenzaApparecchi_IlluminazioneEsterna
        '
        Me.txtPotenzaApparecchi_IlluminazioneEsterna.AcceptsReturn = True
        Me.txtPotenzaApparecchi_IlluminazioneEsterna.BackColor = System.Drawing.SystemColors.Window
        Me.txtPotenzaApparecchi_IlluminazioneEsterna.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPotenzaApparecchi_IlluminazioneEsterna.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPotenzaApparecchi_IlluminazioneEsterna, "txtPotenzaApparecchi_IlluminazioneEsterna")
        Me.txtPotenzaApparecchi_IlluminazioneEsterna.Name = "txtPotenzaApparecchi_IlluminazioneEsterna"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Name = "Label41"
        '
        'chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna
        '
        resources.ApplyResources(Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna, "chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna")
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Name = "chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna"
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.UseVisualStyleBackColor = True
        '
        'chkEdificioFacciataVetrataADoppiaPelle
        '
        resources.ApplyResources(Me.chkEdificioFacciataVetrataADoppiaPelle, "chkEdificioFacciataVetrataADoppiaPelle")
        Me.chkEdificioFacciataVetrataADoppiaPelle.Name = "chkEdificioFacciataVetrataADoppiaPelle"
        Me.chkEdificioFacciataVetrataADoppiaPelle.UseVisualStyleBackColor = True
        '
        'txtFattoreTrasmissioneLuminosa
        '
        Me.txtFattoreTrasmissioneLuminosa.AcceptsReturn = True
        Me.txtFattoreTrasmissioneLuminosa.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattoreTrasmissioneLuminosa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFattoreTrasmissioneLuminosa.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtFattoreTrasmissioneLuminosa, "txtFattoreTrasmissioneLuminosa")
        Me.txtFattoreTrasmissioneLuminosa.Name = "txtFattoreTrasmissioneLuminosa"
        '
        'txtFattoreTelaio
        '
        Me.txtFattoreTelaio.AcceptsReturn = True
        Me.txtFattoreTelaio.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattoreTelaio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFattoreTelaio.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtFattoreTelaio, "txtFattoreTelaio")
        Me.txtFattoreTelaio.Name = "txtFattoreTelaio"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'Panel_DoppiaPelle
        '
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label7)
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label8)
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label5)
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label6)
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label2)
        Me.Panel_DoppiaPelle.Controls.Add(Me.Label1)
        Me.Panel_DoppiaPelle.Controls.Add(Me.txtFattoreTelaio)
        Me.Panel_DoppiaPelle.Controls.Add(Me.txtFattoreTrasmissioneLuminosa)
        resources.ApplyResources(Me.Panel_DoppiaPelle, "Panel_DoppiaPelle")
        Me.Panel_DoppiaPelle.Name = "Panel_DoppiaPelle"
        '
        'PanelIlluminazioneEsterna
        '
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.chkCened2)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.Label39)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.Label38)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.txtPotenzaApparecchi_IlluminazioneEsterna)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.Label40)
        Me.PanelIlluminazioneEsterna.Controls.Add(Me.Label41)
        resources.ApplyResources(Me.PanelIlluminazioneEsterna, "PanelIlluminazioneEsterna")
        Me.PanelIlluminazioneEsterna.Name = "PanelIlluminazioneEsterna"
        '
        'chkCened2
        '
        resources.ApplyResources(Me.chkCened2, "chkCened2")
        Me.chkCened2.Name = "chkCened2"
        Me.chkCened2.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.illuminazione_
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'txtK3
        '
        Me.txtK3.AcceptsReturn = True
        Me.txtK3.BackColor = System.Drawing.SystemColors.Window
        Me.txtK3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtK3.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtK3, "txtK3")
        Me.txtK3.Name = "txtK3"
        '
        'txtK2
        '
        Me.txtK2.AcceptsReturn = True
        Me.txtK2.BackColor = System.Drawing.SystemColors.Window
        Me.txtK2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtK2.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtK2, "txtK2")
        Me.txtK2.Name = "txtK2"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'PictureBoxK2
        '
        Me.PictureBoxK2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxK2.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxK2, "PictureBoxK2")
        Me.PictureBoxK2.Name = "PictureBoxK2"
        Me.PictureBoxK2.TabStop = False
        '
        'PictureBoxK3
        '
        Me.PictureBoxK3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxK3.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxK3, "PictureBoxK3")
        Me.PictureBoxK3.Name = "PictureBoxK3"
        Me.PictureBoxK3.TabStop = False
        '
        'PictureBoxPDF_Illuminazione
        '
        resources.ApplyResources(Me.PictureBoxPDF_Illuminazione, "PictureBoxPDF_Illuminazione")
        Me.PictureBoxPDF_Illuminazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxPDF_Illuminazione.Image = My.Resources.Resources.info_pdf_16
        Me.PictureBoxPDF_Illuminazione.Name = "PictureBoxPDF_Illuminazione"
        Me.PictureBoxPDF_Illuminazione.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'txtAnnoInstallazione
        '
        Me.txtAnnoInstallazione.AcceptsReturn = True
        Me.txtAnnoInstallazione.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnnoInstallazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnnoInstallazione.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        '
        'txtCodiceCatasto
        '
        Me.txtCodiceCatasto.AcceptsReturn = True
        Me.txtCodiceCatasto.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiceCatasto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodiceCatasto.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtCodiceCatasto, "txtCodiceCatasto")
        Me.txtCodiceCatasto.Name = "txtCodiceCatasto"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'frm_Illuminazione
        '
        Me.AcceptButton = Me.cmdOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.txtCodiceCatasto)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtAnnoInstallazione)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.PictureBoxPDF_Illuminazione)
        Me.Controls.Add(Me.PictureBoxK3)
        Me.Controls.Add(Me.PictureBoxK2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtK3)
        Me.Controls.Add(Me.txtK2)
        Me.Controls.Add(Me.PanelIlluminazioneEsterna)
        Me.Controls.Add(Me.Panel_DoppiaPelle)
        Me.Controls.Add(Me.chkEdificioFacciataVetrataADoppiaPelle)
        Me.Controls.Add(Me.chkValutaIlluminazioneEsterna)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbSistemaAccensione)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Illuminazione"
        Me.Panel_DoppiaPelle.ResumeLayout(False)
        Me.Panel_DoppiaPelle.PerformLayout()
        Me.PanelIlluminazioneEsterna.ResumeLayout(False)
        Me.PanelIlluminazioneEsterna.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxPDF_Illuminazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As Label
    Public WithEvents cmdOk As Button
    Public WithEvents cmdAnnulla As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents chkValutaIlluminazioneEsterna As CheckBox
    Public WithEvents Label38 As Label
    Public WithEvents Label39 As Label
    Public WithEvents txtPotenzaApparecchi_IlluminazioneEsterna As TextBox
    Public WithEvents Label40 As Label
    Public WithEvents Label41 As Label
    Friend WithEvents chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna As CheckBox
    Friend WithEvents chkEdificioFacciataVetrataADoppiaPelle As CheckBox
    Public WithEvents txtFattoreTrasmissioneLuminosa As TextBox
    Public WithEvents txtFattoreTelaio As TextBox
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label5 As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label7 As Label
    Public WithEvents Label8 As Label
    Friend WithEvents Panel_DoppiaPelle As Panel
    Friend WithEvents PanelIlluminazioneEsterna As Panel
    Public WithEvents txtK3 As TextBox
    Public WithEvents txtK2 As TextBox
    Public WithEvents Label9 As Label
    Public WithEvents Label10 As Label
    Public WithEvents Label11 As Label
    Public WithEvents Label12 As Label
    Friend WithEvents PictureBoxK2 As PictureBox
    Friend WithEvents PictureBoxK3 As PictureBox
    Friend WithEvents PictureBoxPDF_Illuminazione As PictureBox
    Public WithEvents Label13 As Label
    Public WithEvents txtAnnoInstallazione As TextBox
    Public WithEvents txtCodiceCatasto As TextBox
    Public WithEvents Label14 As Label
    Private WithEvents cmbSistemaAccensione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkCened2 As CheckBox
End Class
