<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIlluminazione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIlluminazione))
        Me.txtCodiceCatasto = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAnnoInstallazione = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtK3 = New System.Windows.Forms.TextBox
        Me.txtK2 = New System.Windows.Forms.TextBox
        Me.PanelIlluminazioneEsterna = New System.Windows.Forms.Panel
        Me.chkCened2 = New System.Windows.Forms.CheckBox
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtPotenzaApparecchi_IlluminazioneEsterna = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Panel_DoppiaPelle = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFattoreTelaio = New System.Windows.Forms.TextBox
        Me.txtFattoreTrasmissioneLuminosa = New System.Windows.Forms.TextBox
        Me.chkEdificioFacciataVetrataADoppiaPelle = New System.Windows.Forms.CheckBox
        Me.chkValutaIlluminazioneEsterna = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSistemaAccensione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PictureBoxPDF_Illuminazione = New System.Windows.Forms.PictureBox
        Me.PictureBoxK3 = New System.Windows.Forms.PictureBox
        Me.PictureBoxK2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelIlluminazioneEsterna.SuspendLayout()
        Me.Panel_DoppiaPelle.SuspendLayout()
        CType(Me.PictureBoxPDF_Illuminazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxK3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'txtAnnoInstallazione
        '
        Me.txtAnnoInstallazione.AcceptsReturn = True
        Me.txtAnnoInstallazione.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnnoInstallazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnnoInstallazione.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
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
        'chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna
        '
        resources.ApplyResources(Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna, "chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna")
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.Name = "chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna"
        Me.chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna.UseVisualStyleBackColor = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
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
        'txtFattoreTrasmissioneLuminosa
        '
        Me.txtFattoreTrasmissioneLuminosa.AcceptsReturn = True
        Me.txtFattoreTrasmissioneLuminosa.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattoreTrasmissioneLuminosa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFattoreTrasmissioneLuminosa.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtFattoreTrasmissioneLuminosa, "txtFattoreTrasmissioneLuminosa")
        Me.txtFattoreTrasmissioneLuminosa.Name = "txtFattoreTrasmissioneLuminosa"
        '
        'chkEdificioFacciataVetrataADoppiaPelle
        '
        resources.ApplyResources(Me.chkEdificioFacciataVetrataADoppiaPelle, "chkEdificioFacciataVetrataADoppiaPelle")
        Me.chkEdificioFacciataVetrataADoppiaPelle.Name = "chkEdificioFacciataVetrataADoppiaPelle"
        Me.chkEdificioFacciataVetrataADoppiaPelle.UseVisualStyleBackColor = True
        '
        'chkValutaIlluminazioneEsterna
        '
        resources.ApplyResources(Me.chkValutaIlluminazioneEsterna, "chkValutaIlluminazioneEsterna")
        Me.chkValutaIlluminazioneEsterna.Name = "chkValutaIlluminazioneEsterna"
        Me.chkValutaIlluminazioneEsterna.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'PictureBoxPDF_Illuminazione
        '
        Me.PictureBoxPDF_Illuminazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxPDF_Illuminazione.Image = My.Resources.info_pdf_16
        resources.ApplyResources(Me.PictureBoxPDF_Illuminazione, "PictureBoxPDF_Illuminazione")
        Me.PictureBoxPDF_Illuminazione.Name = "PictureBoxPDF_Illuminazione"
        Me.PictureBoxPDF_Illuminazione.TabStop = False
        '
        'PictureBoxK3
        '
        Me.PictureBoxK3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxK3.Image = My.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxK3, "PictureBoxK3")
        Me.PictureBoxK3.Name = "PictureBoxK3"
        Me.PictureBoxK3.TabStop = False
        '
        'PictureBoxK2
        '
        Me.PictureBoxK2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxK2.Image = My.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxK2, "PictureBoxK2")
        Me.PictureBoxK2.Name = "PictureBoxK2"
        Me.PictureBoxK2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.illuminazione_
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ctrIlluminazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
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
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbSistemaAccensione)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Name = "ctrIlluminazione"
        Me.PanelIlluminazioneEsterna.ResumeLayout(False)
        Me.PanelIlluminazioneEsterna.PerformLayout()
        Me.Panel_DoppiaPelle.ResumeLayout(False)
        Me.Panel_DoppiaPelle.PerformLayout()
        CType(Me.PictureBoxPDF_Illuminazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtCodiceCatasto As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtAnnoInstallazione As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPDF_Illuminazione As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxK3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxK2 As System.Windows.Forms.PictureBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtK3 As System.Windows.Forms.TextBox
    Public WithEvents txtK2 As System.Windows.Forms.TextBox
    Friend WithEvents PanelIlluminazioneEsterna As System.Windows.Forms.Panel
    Friend WithEvents chkCened2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna As System.Windows.Forms.CheckBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents txtPotenzaApparecchi_IlluminazioneEsterna As System.Windows.Forms.TextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Panel_DoppiaPelle As System.Windows.Forms.Panel
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtFattoreTelaio As System.Windows.Forms.TextBox
    Public WithEvents txtFattoreTrasmissioneLuminosa As System.Windows.Forms.TextBox
    Friend WithEvents chkEdificioFacciataVetrataADoppiaPelle As System.Windows.Forms.CheckBox
    Friend WithEvents chkValutaIlluminazioneEsterna As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents cmbSistemaAccensione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
