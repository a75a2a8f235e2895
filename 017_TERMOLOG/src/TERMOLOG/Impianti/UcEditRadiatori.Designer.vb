Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditRadiatori
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditRadiatori))
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblUM_G = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtFilettatura = New System.Windows.Forms.TextBox()
        Me.txtNCertificato = New System.Windows.Forms.TextBox()
        Me.lblUM_Q = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUM_H = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCosto = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkPreferito = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDiffPress = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtGn = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEsponenteN = New System.Windows.Forms.TextBox()
        Me.cmbMod = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtQn = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCapacitaAcqua = New System.Windows.Forms.TextBox()
        Me.txtMarca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.txtA = New System.Windows.Forms.TextBox()
        Me.txtC = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.PictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.chkPezzoUnico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'lblUM_G
        '
        resources.ApplyResources(Me.lblUM_G, "lblUM_G")
        Me.lblUM_G.Name = "lblUM_G"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtFilettatura
        '
        resources.ApplyResources(Me.txtFilettatura, "txtFilettatura")
        Me.txtFilettatura.Name = "txtFilettatura"
        '
        'txtNCertificato
        '
        resources.ApplyResources(Me.txtNCertificato, "txtNCertificato")
        Me.txtNCertificato.Name = "txtNCertificato"
        '
        'lblUM_Q
        '
        resources.ApplyResources(Me.lblUM_Q, "lblUM_Q")
        Me.lblUM_Q.Name = "lblUM_Q"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblUM_H
        '
        resources.ApplyResources(Me.lblUM_H, "lblUM_H")
        Me.lblUM_H.Name = "lblUM_H"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtCosto
        '
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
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
        'chkPreferito
        '
        resources.ApplyResources(Me.chkPreferito, "chkPreferito")
        '
        '
        '
        Me.chkPreferito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmbTipo
        '
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtPeso
        '
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtDiffPress
        '
        resources.ApplyResources(Me.txtDiffPress, "txtDiffPress")
        Me.txtDiffPress.Name = "txtDiffPress"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtGn
        '
        resources.ApplyResources(Me.txtGn, "txtGn")
        Me.txtGn.Name = "txtGn"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtEsponenteN
        '
        resources.ApplyResources(Me.txtEsponenteN, "txtEsponenteN")
        Me.txtEsponenteN.Name = "txtEsponenteN"
        '
        'cmbMod
        '
        Me.cmbMod.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMod.ForeColor = System.Drawing.Color.Black
        Me.cmbMod.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMod, "cmbMod")
        Me.cmbMod.Name = "cmbMod"
        '
        'txtQn
        '
        resources.ApplyResources(Me.txtQn, "txtQn")
        Me.txtQn.Name = "txtQn"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtCapacitaAcqua
        '
        resources.ApplyResources(Me.txtCapacitaAcqua, "txtCapacitaAcqua")
        Me.txtCapacitaAcqua.Name = "txtCapacitaAcqua"
        '
        'txtMarca
        '
        Me.txtMarca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtMarca.ForeColor = System.Drawing.Color.Black
        Me.txtMarca.FormattingEnabled = True
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'txtD
        '
        resources.ApplyResources(Me.txtD, "txtD")
        Me.txtD.Name = "txtD"
        '
        'txtA
        '
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.Name = "txtA"
        '
        'txtC
        '
        resources.ApplyResources(Me.txtC, "txtC")
        Me.txtC.Name = "txtC"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.TERMOLOG.My.Resources.Resources.Radiatori
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'txtB
        '
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.Name = "txtB"
        '
        'PictureBox
        '
        resources.ApplyResources(Me.PictureBox, "PictureBox")
        Me.PictureBox.BackColor = System.Drawing.Color.White
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Name = "PictureBox"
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'UcEditRadiatori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkPezzoUnico)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblUM_G)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtFilettatura)
        Me.Controls.Add(Me.txtNCertificato)
        Me.Controls.Add(Me.lblUM_Q)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUM_H)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtCosto)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmbMateriale)
        Me.Controls.Add(Me.chkPreferito)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtPeso)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDiffPress)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtGn)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtEsponenteN)
        Me.Controls.Add(Me.cmbMod)
        Me.Controls.Add(Me.txtQn)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCapacitaAcqua)
        Me.Controls.Add(Me.txtMarca)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.txtA)
        Me.Controls.Add(Me.txtC)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtB)
        Me.Name = "UcEditRadiatori"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUM_G As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFilettatura As System.Windows.Forms.TextBox
    Friend WithEvents txtNCertificato As System.Windows.Forms.TextBox
    Friend WithEvents lblUM_Q As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUM_H As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkPreferito As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPeso As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDiffPress As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtGn As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEsponenteN As System.Windows.Forms.TextBox
    Friend WithEvents cmbMod As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtQn As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCapacitaAcqua As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents chkPezzoUnico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
