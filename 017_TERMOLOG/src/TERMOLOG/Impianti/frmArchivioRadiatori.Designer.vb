Namespace TERMOLOG.Impianti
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkPezzoUnico = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtCosto = New System.Windows.Forms.TextBox
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbMod = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtMarca = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage
        Me.Checkprf = New System.Windows.Forms.CheckBox
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRegistra
        '
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackColor = System.Drawing.Color.White
        Me.btnRegistra.Name = "btnRegistra"
        Me.ToolTip1.SetToolTip(Me.btnRegistra, resources.GetString("btnRegistra.ToolTip"))
        Me.btnRegistra.UseVisualStyleBackColor = False
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.White
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Name = "btnChiudi"
        Me.ToolTip1.SetToolTip(Me.btnChiudi, resources.GetString("btnChiudi.ToolTip"))
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.BackColor = System.Drawing.Color.White
        Me.btnElimina.Name = "btnElimina"
        Me.ToolTip1.SetToolTip(Me.btnElimina, resources.GetString("btnElimina.ToolTip"))
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'btnPulisci
        '
        resources.ApplyResources(Me.btnPulisci, "btnPulisci")
        Me.btnPulisci.BackColor = System.Drawing.Color.White
        Me.btnPulisci.Name = "btnPulisci"
        Me.ToolTip1.SetToolTip(Me.btnPulisci, resources.GetString("btnPulisci.ToolTip"))
        Me.btnPulisci.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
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
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Radiatori
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'chkPezzoUnico
        '
        Me.chkPezzoUnico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkPezzoUnico, "chkPezzoUnico")
        Me.chkPezzoUnico.Name = "chkPezzoUnico"
        Me.chkPezzoUnico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        Me.cmbMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriale.ForeColor = System.Drawing.Color.Black
        Me.cmbMateriale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.Items.AddRange(New Object() {resources.GetString("cmbMateriale.Items"), resources.GetString("cmbMateriale.Items1"), resources.GetString("cmbMateriale.Items2")})
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbTipo
        '
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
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
        Me.cmbMod.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMod.ForeColor = System.Drawing.Color.Black
        Me.cmbMod.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMod, "cmbMod")
        Me.cmbMod.Name = "cmbMod"
        '
        'txtMarca
        '
        Me.txtMarca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtMarca.ForeColor = System.Drawing.Color.Black
        Me.txtMarca.FormattingEnabled = True
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Name = "Checkprf"
        Me.ToolTip1.SetToolTip(Me.Checkprf, resources.GetString("Checkprf.ToolTip"))
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        Me.txtCapitolato.Border.Class = "TextBoxBorder"
        Me.txtCapitolato.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapitolato.Name = "txtCapitolato"
        Me.txtCapitolato.PreventEnterBeep = True
        '
        'frmArchivioRadiatori
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.chkPezzoUnico)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnPulisci)
        Me.Controls.Add(Me.lblUM_G)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.txtFilettatura)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNCertificato)
        Me.Controls.Add(Me.txtB)
        Me.Controls.Add(Me.lblUM_Q)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtC)
        Me.Controls.Add(Me.lblUM_H)
        Me.Controls.Add(Me.txtA)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtMarca)
        Me.Controls.Add(Me.txtCosto)
        Me.Controls.Add(Me.txtCapacitaAcqua)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbMateriale)
        Me.Controls.Add(Me.txtQn)
        Me.Controls.Add(Me.cmbMod)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtEsponenteN)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtGn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtDiffPress)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtPeso)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioRadiatori"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnPulisci As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbMod As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtMarca As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents chkPezzoUnico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Public WithEvents Checkprf As System.Windows.Forms.CheckBox
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
