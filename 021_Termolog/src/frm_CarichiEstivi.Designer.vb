<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CarichiEstivi
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    Friend WithEvents cmbAlbedo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbMeseCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbOreRaffrescamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_OreRaffrescamento As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_ImpostaCondizioniContorno As System.Windows.Forms.Panel
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents txtUmidita_C As System.Windows.Forms.TextBox
    Public WithEvents Label54 As System.Windows.Forms.Label
    Public WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents txtTProgetto_C As System.Windows.Forms.TextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents chkImpostaCondizioniContorno As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CarichiEstivi))
        Me.cmbAlbedo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbMeseCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbOreRaffrescamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox_OreRaffrescamento = New System.Windows.Forms.PictureBox()
        Me.Panel_ImpostaCondizioniContorno = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtUmidita_C = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtTProgetto_C = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkImpostaCondizioniContorno = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_OreRaffrescamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ImpostaCondizioniContorno.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbAlbedo
        '
        Me.cmbAlbedo.DisplayMember = "Text"
        Me.cmbAlbedo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAlbedo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlbedo.DropDownWidth = 330
        Me.cmbAlbedo.ForeColor = System.Drawing.Color.Black
        Me.cmbAlbedo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAlbedo, "cmbAlbedo")
        Me.cmbAlbedo.Name = "cmbAlbedo"
        Me.cmbAlbedo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbMeseCalcolo
        '
        Me.cmbMeseCalcolo.DisplayMember = "Text"
        Me.cmbMeseCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMeseCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeseCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMeseCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMeseCalcolo, "cmbMeseCalcolo")
        Me.cmbMeseCalcolo.Name = "cmbMeseCalcolo"
        Me.cmbMeseCalcolo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbOreRaffrescamento
        '
        Me.cmbOreRaffrescamento.DisplayMember = "Text"
        Me.cmbOreRaffrescamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOreRaffrescamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOreRaffrescamento.ForeColor = System.Drawing.Color.Black
        Me.cmbOreRaffrescamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOreRaffrescamento, "cmbOreRaffrescamento")
        Me.cmbOreRaffrescamento.Name = "cmbOreRaffrescamento"
        Me.cmbOreRaffrescamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'PictureBox_OreRaffrescamento
        '
        Me.PictureBox_OreRaffrescamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_OreRaffrescamento.Image = Global.Termolog.My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_OreRaffrescamento, "PictureBox_OreRaffrescamento")
        Me.PictureBox_OreRaffrescamento.Name = "PictureBox_OreRaffrescamento"
        Me.PictureBox_OreRaffrescamento.TabStop = False
        '
        'Panel_ImpostaCondizioniContorno
        '
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label52)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label53)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.txtUmidita_C)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label54)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label55)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label38)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label39)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.txtTProgetto_C)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label40)
        Me.Panel_ImpostaCondizioniContorno.Controls.Add(Me.Label41)
        resources.ApplyResources(Me.Panel_ImpostaCondizioniContorno, "Panel_ImpostaCondizioniContorno")
        Me.Panel_ImpostaCondizioniContorno.Name = "Panel_ImpostaCondizioniContorno"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Name = "Label53"
        '
        'txtUmidita_C
        '
        Me.txtUmidita_C.AcceptsReturn = True
        Me.txtUmidita_C.BackColor = System.Drawing.SystemColors.Window
        Me.txtUmidita_C.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUmidita_C.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtUmidita_C, "txtUmidita_C")
        Me.txtUmidita_C.Name = "txtUmidita_C"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Name = "Label55"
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
        'txtTProgetto_C
        '
        Me.txtTProgetto_C.AcceptsReturn = True
        Me.txtTProgetto_C.BackColor = System.Drawing.SystemColors.Window
        Me.txtTProgetto_C.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTProgetto_C.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTProgetto_C, "txtTProgetto_C")
        Me.txtTProgetto_C.Name = "txtTProgetto_C"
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
        'chkImpostaCondizioniContorno
        '
        resources.ApplyResources(Me.chkImpostaCondizioniContorno, "chkImpostaCondizioniContorno")
        Me.chkImpostaCondizioniContorno.Name = "chkImpostaCondizioniContorno"
        Me.chkImpostaCondizioniContorno.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Termolog.My.Resources.Resources.estivo_2
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'frm_CarichiEstivi
        '
        Me.AcceptButton = Me.cmdOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkImpostaCondizioniContorno)
        Me.Controls.Add(Me.Panel_ImpostaCondizioniContorno)
        Me.Controls.Add(Me.PictureBox_OreRaffrescamento)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbOreRaffrescamento)
        Me.Controls.Add(Me.cmbMeseCalcolo)
        Me.Controls.Add(Me.cmbAlbedo)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CarichiEstivi"
        CType(Me.PictureBox_OreRaffrescamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ImpostaCondizioniContorno.ResumeLayout(False)
        Me.Panel_ImpostaCondizioniContorno.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
