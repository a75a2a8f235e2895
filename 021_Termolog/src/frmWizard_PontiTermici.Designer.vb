<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_PontiTermici
	Inherits System.Windows.Forms.Form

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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard_PontiTermici))
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkEliminaVecchiPonti = New System.Windows.Forms.CheckBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.chkAngoloInterno = New System.Windows.Forms.CheckBox()
		Me.cmbAngoloInterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.txtLAngoloInterno = New System.Windows.Forms.TextBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.txtLPilastro = New System.Windows.Forms.TextBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.cmbPilastro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkPilastro = New System.Windows.Forms.CheckBox()
		Me.txtLPareteInterna = New System.Windows.Forms.TextBox()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.cmbPareteInterna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkPareteInterna = New System.Windows.Forms.CheckBox()
		Me.txtLSerramento = New System.Windows.Forms.TextBox()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.cmbSerramento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkSerramento = New System.Windows.Forms.CheckBox()
		Me.txtLPavimento = New System.Windows.Forms.TextBox()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.cmbPavimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkPavimento = New System.Windows.Forms.CheckBox()
		Me.txtLBalcone = New System.Windows.Forms.TextBox()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.cmbBalcone = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkBalcone = New System.Windows.Forms.CheckBox()
		Me.lblAngolo = New System.Windows.Forms.Label()
		Me.cmbZonaRiscaldata = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.lblSerramento = New System.Windows.Forms.Label()
		Me.lblPareteInterna = New System.Windows.Forms.Label()
		Me.lblBalcone = New System.Windows.Forms.Label()
		Me.lblPavimento = New System.Windows.Forms.Label()
		Me.lblPilastro = New System.Windows.Forms.Label()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtNAngoloInterno = New System.Windows.Forms.NumericUpDown()
		Me.txtNPilastro = New System.Windows.Forms.NumericUpDown()
		Me.txtNSerramento = New System.Windows.Forms.NumericUpDown()
		Me.txtNPavimento = New System.Windows.Forms.NumericUpDown()
		Me.txtNbalcone = New System.Windows.Forms.NumericUpDown()
		Me.txtNPareteInterna = New System.Windows.Forms.NumericUpDown()
		Me.txtNAngoloEsterno = New System.Windows.Forms.NumericUpDown()
		Me.lblAngoloEsterno = New System.Windows.Forms.Label()
		Me.txtLAngoloEsterno = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.cmbAngoloEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.chkAngoloEsterno = New System.Windows.Forms.CheckBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.PictureBoxPDF = New System.Windows.Forms.PictureBox()
		Me.lblWarning = New System.Windows.Forms.Label()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNAngoloInterno, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNPilastro, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNPavimento, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNbalcone, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNPareteInterna, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNAngoloEsterno, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBoxPDF, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'OK_Button
		'
		resources.ApplyResources(Me.OK_Button, "OK_Button")
		Me.OK_Button.Name = "OK_Button"
		'
		'Cancel_Button
		'
		resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
		Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel_Button.Name = "Cancel_Button"
		'
		'chkEliminaVecchiPonti
		'
		resources.ApplyResources(Me.chkEliminaVecchiPonti, "chkEliminaVecchiPonti")
		Me.chkEliminaVecchiPonti.Name = "chkEliminaVecchiPonti"
		Me.ToolTip1.SetToolTip(Me.chkEliminaVecchiPonti, resources.GetString("chkEliminaVecchiPonti.ToolTip"))
		Me.chkEliminaVecchiPonti.UseVisualStyleBackColor = True
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.White
		resources.ApplyResources(Me.Label10, "Label10")
		Me.Label10.Name = "Label10"
		'
		'chkAngoloInterno
		'
		resources.ApplyResources(Me.chkAngoloInterno, "chkAngoloInterno")
		Me.chkAngoloInterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.chkAngoloInterno.ForeColor = System.Drawing.Color.Black
		Me.chkAngoloInterno.Name = "chkAngoloInterno"
		Me.chkAngoloInterno.UseVisualStyleBackColor = False
		'
		'cmbAngoloInterno
		'
		Me.cmbAngoloInterno.DisplayMember = "Text"
		Me.cmbAngoloInterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbAngoloInterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbAngoloInterno, "cmbAngoloInterno")
		Me.cmbAngoloInterno.ForeColor = System.Drawing.Color.Black
		Me.cmbAngoloInterno.FormattingEnabled = True
		Me.cmbAngoloInterno.Name = "cmbAngoloInterno"
		Me.cmbAngoloInterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.Name = "Label5"
		'
		'Label15
		'
		resources.ApplyResources(Me.Label15, "Label15")
		Me.Label15.Name = "Label15"
		'
		'txtLAngoloInterno
		'
		resources.ApplyResources(Me.txtLAngoloInterno, "txtLAngoloInterno")
		Me.txtLAngoloInterno.Name = "txtLAngoloInterno"
		'
		'Label16
		'
		resources.ApplyResources(Me.Label16, "Label16")
		Me.Label16.Name = "Label16"
		'
		'txtLPilastro
		'
		resources.ApplyResources(Me.txtLPilastro, "txtLPilastro")
		Me.txtLPilastro.Name = "txtLPilastro"
		'
		'Label17
		'
		resources.ApplyResources(Me.Label17, "Label17")
		Me.Label17.Name = "Label17"
		'
		'cmbPilastro
		'
		Me.cmbPilastro.DisplayMember = "Text"
		Me.cmbPilastro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbPilastro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbPilastro, "cmbPilastro")
		Me.cmbPilastro.ForeColor = System.Drawing.Color.Black
		Me.cmbPilastro.FormattingEnabled = True
		Me.cmbPilastro.Name = "cmbPilastro"
		Me.cmbPilastro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkPilastro
		'
		resources.ApplyResources(Me.chkPilastro, "chkPilastro")
		Me.chkPilastro.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.chkPilastro.Name = "chkPilastro"
		Me.chkPilastro.UseVisualStyleBackColor = False
		'
		'txtLPareteInterna
		'
		resources.ApplyResources(Me.txtLPareteInterna, "txtLPareteInterna")
		Me.txtLPareteInterna.Name = "txtLPareteInterna"
		'
		'Label18
		'
		resources.ApplyResources(Me.Label18, "Label18")
		Me.Label18.Name = "Label18"
		'
		'cmbPareteInterna
		'
		Me.cmbPareteInterna.DisplayMember = "Text"
		Me.cmbPareteInterna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbPareteInterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbPareteInterna, "cmbPareteInterna")
		Me.cmbPareteInterna.ForeColor = System.Drawing.Color.Black
		Me.cmbPareteInterna.FormattingEnabled = True
		Me.cmbPareteInterna.Name = "cmbPareteInterna"
		Me.cmbPareteInterna.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkPareteInterna
		'
		resources.ApplyResources(Me.chkPareteInterna, "chkPareteInterna")
		Me.chkPareteInterna.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer))
		Me.chkPareteInterna.Name = "chkPareteInterna"
		Me.chkPareteInterna.UseVisualStyleBackColor = False
		'
		'txtLSerramento
		'
		resources.ApplyResources(Me.txtLSerramento, "txtLSerramento")
		Me.txtLSerramento.Name = "txtLSerramento"
		'
		'Label19
		'
		resources.ApplyResources(Me.Label19, "Label19")
		Me.Label19.Name = "Label19"
		'
		'cmbSerramento
		'
		Me.cmbSerramento.DisplayMember = "Text"
		Me.cmbSerramento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbSerramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbSerramento, "cmbSerramento")
		Me.cmbSerramento.ForeColor = System.Drawing.Color.Black
		Me.cmbSerramento.FormattingEnabled = True
		Me.cmbSerramento.Name = "cmbSerramento"
		Me.cmbSerramento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkSerramento
		'
		resources.ApplyResources(Me.chkSerramento, "chkSerramento")
		Me.chkSerramento.BackColor = System.Drawing.Color.Red
		Me.chkSerramento.Name = "chkSerramento"
		Me.chkSerramento.UseVisualStyleBackColor = False
		'
		'txtLPavimento
		'
		resources.ApplyResources(Me.txtLPavimento, "txtLPavimento")
		Me.txtLPavimento.Name = "txtLPavimento"
		'
		'Label20
		'
		resources.ApplyResources(Me.Label20, "Label20")
		Me.Label20.Name = "Label20"
		'
		'cmbPavimento
		'
		Me.cmbPavimento.DisplayMember = "Text"
		Me.cmbPavimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbPavimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbPavimento, "cmbPavimento")
		Me.cmbPavimento.ForeColor = System.Drawing.Color.Black
		Me.cmbPavimento.FormattingEnabled = True
		Me.cmbPavimento.Name = "cmbPavimento"
		Me.cmbPavimento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkPavimento
		'
		resources.ApplyResources(Me.chkPavimento, "chkPavimento")
		Me.chkPavimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.chkPavimento.Name = "chkPavimento"
		Me.chkPavimento.UseVisualStyleBackColor = False
		'
		'txtLBalcone
		'
		resources.ApplyResources(Me.txtLBalcone, "txtLBalcone")
		Me.txtLBalcone.Name = "txtLBalcone"
		'
		'Label22
		'
		resources.ApplyResources(Me.Label22, "Label22")
		Me.Label22.Name = "Label22"
		'
		'cmbBalcone
		'
		Me.cmbBalcone.DisplayMember = "Text"
		Me.cmbBalcone.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbBalcone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbBalcone, "cmbBalcone")
		Me.cmbBalcone.ForeColor = System.Drawing.Color.Black
		Me.cmbBalcone.FormattingEnabled = True
		Me.cmbBalcone.Name = "cmbBalcone"
		Me.cmbBalcone.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkBalcone
		'
		resources.ApplyResources(Me.chkBalcone, "chkBalcone")
		Me.chkBalcone.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
		Me.chkBalcone.Name = "chkBalcone"
		Me.chkBalcone.UseVisualStyleBackColor = False
		'
		'lblAngolo
		'
		resources.ApplyResources(Me.lblAngolo, "lblAngolo")
		Me.lblAngolo.BackColor = System.Drawing.Color.Transparent
		Me.lblAngolo.Name = "lblAngolo"
		'
		'cmbZonaRiscaldata
		'
		Me.cmbZonaRiscaldata.DisplayMember = "Text"
		Me.cmbZonaRiscaldata.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbZonaRiscaldata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbZonaRiscaldata.ForeColor = System.Drawing.Color.Black
		Me.cmbZonaRiscaldata.FormattingEnabled = True
		resources.ApplyResources(Me.cmbZonaRiscaldata, "cmbZonaRiscaldata")
		Me.cmbZonaRiscaldata.Name = "cmbZonaRiscaldata"
		Me.cmbZonaRiscaldata.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'Label23
		'
		resources.ApplyResources(Me.Label23, "Label23")
		Me.Label23.Name = "Label23"
		'
		'lblSerramento
		'
		resources.ApplyResources(Me.lblSerramento, "lblSerramento")
		Me.lblSerramento.BackColor = System.Drawing.Color.Transparent
		Me.lblSerramento.Name = "lblSerramento"
		'
		'lblPareteInterna
		'
		resources.ApplyResources(Me.lblPareteInterna, "lblPareteInterna")
		Me.lblPareteInterna.BackColor = System.Drawing.Color.Transparent
		Me.lblPareteInterna.Name = "lblPareteInterna"
		'
		'lblBalcone
		'
		resources.ApplyResources(Me.lblBalcone, "lblBalcone")
		Me.lblBalcone.BackColor = System.Drawing.Color.Transparent
		Me.lblBalcone.Name = "lblBalcone"
		'
		'lblPavimento
		'
		resources.ApplyResources(Me.lblPavimento, "lblPavimento")
		Me.lblPavimento.BackColor = System.Drawing.Color.Transparent
		Me.lblPavimento.Name = "lblPavimento"
		'
		'lblPilastro
		'
		resources.ApplyResources(Me.lblPilastro, "lblPilastro")
		Me.lblPilastro.BackColor = System.Drawing.Color.Transparent
		Me.lblPilastro.Name = "lblPilastro"
		'
		'PictureBox1
		'
		resources.ApplyResources(Me.PictureBox1, "PictureBox1")
		Me.PictureBox1.Image = My.Resources.Resources.IMG_wizard_ponti
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.TabStop = False
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.ForeColor = System.Drawing.Color.Gray
		Me.Label2.Name = "Label2"
		'
		'txtNAngoloInterno
		'
		resources.ApplyResources(Me.txtNAngoloInterno, "txtNAngoloInterno")
		Me.txtNAngoloInterno.Name = "txtNAngoloInterno"
		Me.txtNAngoloInterno.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNPilastro
		'
		resources.ApplyResources(Me.txtNPilastro, "txtNPilastro")
		Me.txtNPilastro.Name = "txtNPilastro"
		Me.txtNPilastro.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNSerramento
		'
		resources.ApplyResources(Me.txtNSerramento, "txtNSerramento")
		Me.txtNSerramento.Name = "txtNSerramento"
		Me.txtNSerramento.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNPavimento
		'
		resources.ApplyResources(Me.txtNPavimento, "txtNPavimento")
		Me.txtNPavimento.Name = "txtNPavimento"
		Me.txtNPavimento.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNbalcone
		'
		resources.ApplyResources(Me.txtNbalcone, "txtNbalcone")
		Me.txtNbalcone.Name = "txtNbalcone"
		Me.txtNbalcone.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNPareteInterna
		'
		resources.ApplyResources(Me.txtNPareteInterna, "txtNPareteInterna")
		Me.txtNPareteInterna.Name = "txtNPareteInterna"
		Me.txtNPareteInterna.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'txtNAngoloEsterno
		'
		resources.ApplyResources(Me.txtNAngoloEsterno, "txtNAngoloEsterno")
		Me.txtNAngoloEsterno.Name = "txtNAngoloEsterno"
		Me.txtNAngoloEsterno.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblAngoloEsterno
		'
		resources.ApplyResources(Me.lblAngoloEsterno, "lblAngoloEsterno")
		Me.lblAngoloEsterno.BackColor = System.Drawing.Color.Transparent
		Me.lblAngoloEsterno.Name = "lblAngoloEsterno"
		'
		'txtLAngoloEsterno
		'
		resources.ApplyResources(Me.txtLAngoloEsterno, "txtLAngoloEsterno")
		Me.txtLAngoloEsterno.Name = "txtLAngoloEsterno"
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'cmbAngoloEsterno
		'
		Me.cmbAngoloEsterno.DisplayMember = "Text"
		Me.cmbAngoloEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbAngoloEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbAngoloEsterno, "cmbAngoloEsterno")
		Me.cmbAngoloEsterno.ForeColor = System.Drawing.Color.Black
		Me.cmbAngoloEsterno.FormattingEnabled = True
		Me.cmbAngoloEsterno.Name = "cmbAngoloEsterno"
		Me.cmbAngoloEsterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'chkAngoloEsterno
		'
		resources.ApplyResources(Me.chkAngoloEsterno, "chkAngoloEsterno")
		Me.chkAngoloEsterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.chkAngoloEsterno.ForeColor = System.Drawing.Color.Black
		Me.chkAngoloEsterno.Name = "chkAngoloEsterno"
		Me.chkAngoloEsterno.UseVisualStyleBackColor = False
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'cmbLocale
		'
		Me.cmbLocale.DisplayMember = "Text"
		Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbLocale.ForeColor = System.Drawing.Color.Black
		Me.cmbLocale.FormattingEnabled = True
		resources.ApplyResources(Me.cmbLocale, "cmbLocale")
		Me.cmbLocale.Name = "cmbLocale"
		Me.cmbLocale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		'
		'PictureBoxPDF
		'
		resources.ApplyResources(Me.PictureBoxPDF, "PictureBoxPDF")
		Me.PictureBoxPDF.Cursor = System.Windows.Forms.Cursors.Hand
		Me.PictureBoxPDF.Image = My.Resources.Resources.info_pdf_16
		Me.PictureBoxPDF.Name = "PictureBoxPDF"
		Me.PictureBoxPDF.TabStop = False
		'
		'lblWarning
		'
		resources.ApplyResources(Me.lblWarning, "lblWarning")
		Me.lblWarning.Name = "lblWarning"
		'
		'frmWizard_PontiTermici
		'
		Me.AcceptButton = Me.OK_Button
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.CancelButton = Me.Cancel_Button
		Me.Controls.Add(Me.PictureBoxPDF)
		Me.Controls.Add(Me.lblWarning)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmbLocale)
		Me.Controls.Add(Me.txtNAngoloEsterno)
		Me.Controls.Add(Me.lblAngoloEsterno)
		Me.Controls.Add(Me.txtLAngoloEsterno)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.cmbAngoloEsterno)
		Me.Controls.Add(Me.chkAngoloEsterno)
		Me.Controls.Add(Me.txtNPareteInterna)
		Me.Controls.Add(Me.txtNbalcone)
		Me.Controls.Add(Me.txtNPavimento)
		Me.Controls.Add(Me.txtNSerramento)
		Me.Controls.Add(Me.txtNPilastro)
		Me.Controls.Add(Me.txtNAngoloInterno)
		Me.Controls.Add(Me.chkEliminaVecchiPonti)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.OK_Button)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Cancel_Button)
		Me.Controls.Add(Me.lblPilastro)
		Me.Controls.Add(Me.lblBalcone)
		Me.Controls.Add(Me.lblPavimento)
		Me.Controls.Add(Me.lblPareteInterna)
		Me.Controls.Add(Me.lblSerramento)
		Me.Controls.Add(Me.Label23)
		Me.Controls.Add(Me.cmbZonaRiscaldata)
		Me.Controls.Add(Me.lblAngolo)
		Me.Controls.Add(Me.txtLBalcone)
		Me.Controls.Add(Me.Label22)
		Me.Controls.Add(Me.cmbBalcone)
		Me.Controls.Add(Me.chkBalcone)
		Me.Controls.Add(Me.txtLPavimento)
		Me.Controls.Add(Me.Label20)
		Me.Controls.Add(Me.cmbPavimento)
		Me.Controls.Add(Me.chkPavimento)
		Me.Controls.Add(Me.txtLSerramento)
		Me.Controls.Add(Me.Label19)
		Me.Controls.Add(Me.cmbSerramento)
		Me.Controls.Add(Me.chkSerramento)
		Me.Controls.Add(Me.txtLPareteInterna)
		Me.Controls.Add(Me.Label18)
		Me.Controls.Add(Me.cmbPareteInterna)
		Me.Controls.Add(Me.chkPareteInterna)
		Me.Controls.Add(Me.txtLPilastro)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Me.cmbPilastro)
		Me.Controls.Add(Me.chkPilastro)
		Me.Controls.Add(Me.Label16)
		Me.Controls.Add(Me.txtLAngoloInterno)
		Me.Controls.Add(Me.Label15)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.cmbAngoloInterno)
		Me.Controls.Add(Me.chkAngoloInterno)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmWizard_PontiTermici"
		Me.ShowInTaskbar = False
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNAngoloInterno, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNPilastro, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNSerramento, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNPavimento, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNbalcone, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNPareteInterna, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNAngoloEsterno, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBoxPDF, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout

End Sub
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents chkAngoloInterno As System.Windows.Forms.CheckBox
	Friend WithEvents cmbAngoloInterno As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents txtLAngoloInterno As System.Windows.Forms.TextBox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents txtLPilastro As System.Windows.Forms.TextBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents cmbPilastro As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkPilastro As System.Windows.Forms.CheckBox
	Friend WithEvents txtLPareteInterna As System.Windows.Forms.TextBox
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents cmbPareteInterna As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkPareteInterna As System.Windows.Forms.CheckBox
	Friend WithEvents txtLSerramento As System.Windows.Forms.TextBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents cmbSerramento As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkSerramento As System.Windows.Forms.CheckBox
	Friend WithEvents txtLPavimento As System.Windows.Forms.TextBox
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents cmbPavimento As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkPavimento As System.Windows.Forms.CheckBox
	Friend WithEvents txtLBalcone As System.Windows.Forms.TextBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents cmbBalcone As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkBalcone As System.Windows.Forms.CheckBox
	Friend WithEvents lblAngolo As System.Windows.Forms.Label
	Friend WithEvents cmbZonaRiscaldata As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents lblSerramento As System.Windows.Forms.Label
	Friend WithEvents lblPareteInterna As System.Windows.Forms.Label
	Friend WithEvents lblBalcone As System.Windows.Forms.Label
	Friend WithEvents lblPavimento As System.Windows.Forms.Label
	Friend WithEvents lblPilastro As System.Windows.Forms.Label
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents chkEliminaVecchiPonti As System.Windows.Forms.CheckBox
	Friend WithEvents txtNAngoloInterno As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNPilastro As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNSerramento As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNPavimento As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNbalcone As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNPareteInterna As System.Windows.Forms.NumericUpDown
	Friend WithEvents txtNAngoloEsterno As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblAngoloEsterno As System.Windows.Forms.Label
	Friend WithEvents txtLAngoloEsterno As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmbAngoloEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkAngoloEsterno As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents PictureBoxPDF As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label

End Class
