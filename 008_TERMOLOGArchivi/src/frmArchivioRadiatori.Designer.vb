<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioRadiatori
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioRadiatori))
        Me.btnRegistra = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.btnElimina = New System.Windows.Forms.Button
        Me.btnPulisci = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtNCertificato = New System.Windows.Forms.TextBox
        Me.lblUM_G = New System.Windows.Forms.Label
        Me.lblUM_Q = New System.Windows.Forms.Label
        Me.lblUM_H = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFilettatura = New System.Windows.Forms.TextBox
        Me.txtPeso = New System.Windows.Forms.TextBox
        Me.txtDiffPress = New System.Windows.Forms.TextBox
        Me.txtGn = New System.Windows.Forms.TextBox
        Me.txtEsponenteN = New System.Windows.Forms.TextBox
        Me.txtQn = New System.Windows.Forms.TextBox
        Me.txtCapacitaAcqua = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtD = New System.Windows.Forms.TextBox
        Me.txtC = New System.Windows.Forms.TextBox
        Me.txtB = New System.Windows.Forms.TextBox
        Me.txtA = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkPezzoUnico = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnImmagine_Seleziona = New System.Windows.Forms.ToolStripButton
        Me.btnImmagine_Modifica = New System.Windows.Forms.ToolStripButton
        Me.btnImmagine_Elimina = New System.Windows.Forms.ToolStripButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtCosto = New System.Windows.Forms.TextBox
        Me.cmbMateriale = New System.Windows.Forms.ComboBox
        Me.chkPreferito = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbMod = New System.Windows.Forms.ComboBox
        Me.txtMarca = New System.Windows.Forms.ComboBox
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRegistra
        '
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackColor = System.Drawing.Color.Transparent
        Me.btnRegistra.Name = "btnRegistra"
        Me.ToolTip1.SetToolTip(Me.btnRegistra, resources.GetString("btnRegistra.ToolTip"))
        Me.btnRegistra.UseVisualStyleBackColor = False
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Name = "btnChiudi"
        Me.ToolTip1.SetToolTip(Me.btnChiudi, resources.GetString("btnChiudi.ToolTip"))
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.BackColor = System.Drawing.Color.Transparent
        Me.btnElimina.Name = "btnElimina"
        Me.ToolTip1.SetToolTip(Me.btnElimina, resources.GetString("btnElimina.ToolTip"))
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'btnPulisci
        '
        resources.ApplyResources(Me.btnPulisci, "btnPulisci")
        Me.btnPulisci.BackColor = System.Drawing.Color.Transparent
        Me.btnPulisci.Name = "btnPulisci"
        Me.ToolTip1.SetToolTip(Me.btnPulisci, resources.GetString("btnPulisci.ToolTip"))
        Me.btnPulisci.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtNCertificato
        '
        resources.ApplyResources(Me.txtNCertificato, "txtNCertificato")
        Me.txtNCertificato.Name = "txtNCertificato"
        '
        'lblUM_G
        '
        resources.ApplyResources(Me.lblUM_G, "lblUM_G")
        Me.lblUM_G.Name = "lblUM_G"
        '
        'lblUM_Q
        '
        resources.ApplyResources(Me.lblUM_Q, "lblUM_Q")
        Me.lblUM_Q.Name = "lblUM_Q"
        '
        'lblUM_H
        '
        resources.ApplyResources(Me.lblUM_H, "lblUM_H")
        Me.lblUM_H.Name = "lblUM_H"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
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
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtFilettatura
        '
        resources.ApplyResources(Me.txtFilettatura, "txtFilettatura")
        Me.txtFilettatura.Name = "txtFilettatura"
        '
        'txtPeso
        '
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        '
        'txtDiffPress
        '
        resources.ApplyResources(Me.txtDiffPress, "txtDiffPress")
        Me.txtDiffPress.Name = "txtDiffPress"
        '
        'txtGn
        '
        resources.ApplyResources(Me.txtGn, "txtGn")
        Me.txtGn.Name = "txtGn"
        '
        'txtEsponenteN
        '
        resources.ApplyResources(Me.txtEsponenteN, "txtEsponenteN")
        Me.txtEsponenteN.Name = "txtEsponenteN"
        '
        'txtQn
        '
        resources.ApplyResources(Me.txtQn, "txtQn")
        Me.txtQn.Name = "txtQn"
        '
        'txtCapacitaAcqua
        '
        resources.ApplyResources(Me.txtCapacitaAcqua, "txtCapacitaAcqua")
        Me.txtCapacitaAcqua.Name = "txtCapacitaAcqua"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtD
        '
        resources.ApplyResources(Me.txtD, "txtD")
        Me.txtD.Name = "txtD"
        '
        'txtC
        '
        resources.ApplyResources(Me.txtC, "txtC")
        Me.txtC.Name = "txtC"
        '
        'txtB
        '
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.Name = "txtB"
        '
        'txtA
        '
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.Name = "txtA"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.chkPezzoUnico)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.lblUM_G)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.txtFilettatura)
        Me.Panel1.Controls.Add(Me.txtNCertificato)
        Me.Panel1.Controls.Add(Me.lblUM_Q)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblUM_H)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtCosto)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cmbMateriale)
        Me.Panel1.Controls.Add(Me.chkPreferito)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.cmbTipo)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtPeso)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtDiffPress)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtGn)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtEsponenteN)
        Me.Panel1.Controls.Add(Me.cmbMod)
        Me.Panel1.Controls.Add(Me.txtQn)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtCapacitaAcqua)
        Me.Panel1.Controls.Add(Me.txtMarca)
        Me.Panel1.Controls.Add(Me.txtD)
        Me.Panel1.Controls.Add(Me.txtA)
        Me.Panel1.Controls.Add(Me.txtC)
        Me.Panel1.Controls.Add(Me.txtB)
        Me.Panel1.Name = "Panel1"
        '
        'chkPezzoUnico
        '
        '
        '
        '
        Me.chkPezzoUnico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkPezzoUnico, "chkPezzoUnico")
        Me.chkPezzoUnico.Name = "chkPezzoUnico"
        Me.chkPezzoUnico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        Me.Panel2.Name = "Panel2"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImmagine_Seleziona, Me.btnImmagine_Modifica, Me.btnImmagine_Elimina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnImmagine_Seleziona
        '
        Me.btnImmagine_Seleziona.AutoToolTip = False
        Me.btnImmagine_Seleziona.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImmagine_Seleziona.Image = My.Resources.apri_16
        resources.ApplyResources(Me.btnImmagine_Seleziona, "btnImmagine_Seleziona")
        Me.btnImmagine_Seleziona.Name = "btnImmagine_Seleziona"
        '
        'btnImmagine_Modifica
        '
        Me.btnImmagine_Modifica.AutoToolTip = False
        Me.btnImmagine_Modifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImmagine_Modifica.Image = My.Resources.modifica_16
        resources.ApplyResources(Me.btnImmagine_Modifica, "btnImmagine_Modifica")
        Me.btnImmagine_Modifica.Name = "btnImmagine_Modifica"
        '
        'btnImmagine_Elimina
        '
        Me.btnImmagine_Elimina.AutoToolTip = False
        Me.btnImmagine_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImmagine_Elimina.Image = My.Resources.elimina_16
        resources.ApplyResources(Me.btnImmagine_Elimina, "btnImmagine_Elimina")
        Me.btnImmagine_Elimina.Name = "btnImmagine_Elimina"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtCosto
        '
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'cmbMateriale
        '
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.FormattingEnabled = True
        Me.cmbMateriale.Items.AddRange(New Object() {resources.GetString("cmbMateriale.Items"), resources.GetString("cmbMateriale.Items1"), resources.GetString("cmbMateriale.Items2")})
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'chkPreferito
        '
        resources.ApplyResources(Me.chkPreferito, "chkPreferito")
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbTipo
        '
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'cmbMod
        '
        Me.cmbMod.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMod, "cmbMod")
        Me.cmbMod.Name = "cmbMod"
        '
        'txtMarca
        '
        Me.txtMarca.FormattingEnabled = True
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'frmArchivioRadiatori
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnPulisci)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnRegistra)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioRadiatori"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnPulisci As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbMod As System.Windows.Forms.ComboBox
    Friend WithEvents txtMarca As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFilettatura As System.Windows.Forms.TextBox
    Friend WithEvents txtPeso As System.Windows.Forms.TextBox
    Friend WithEvents txtDiffPress As System.Windows.Forms.TextBox
    Friend WithEvents txtGn As System.Windows.Forms.TextBox
    Friend WithEvents txtEsponenteN As System.Windows.Forms.TextBox
    Friend WithEvents txtQn As System.Windows.Forms.TextBox
    Friend WithEvents txtCapacitaAcqua As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtNCertificato As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblUM_H As System.Windows.Forms.Label
    Friend WithEvents lblUM_G As System.Windows.Forms.Label
    Friend WithEvents lblUM_Q As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkPreferito As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnImmagine_Seleziona As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImmagine_Modifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImmagine_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkPezzoUnico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
