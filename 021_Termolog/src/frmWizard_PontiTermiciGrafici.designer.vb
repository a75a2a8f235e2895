<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_PontiTermiciGrafici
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard_PontiTermiciGrafici))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblAngoloEsterno = New System.Windows.Forms.Label()
        Me.cmbAngoloEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAngolo = New System.Windows.Forms.Label()
        Me.cmbAngoloInterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtGruppo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPareteInterna = New System.Windows.Forms.Label()
        Me.cmbPareteInterna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPilastro = New System.Windows.Forms.Label()
        Me.cmbPilastro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkAngoloEsterno = New System.Windows.Forms.CheckBox()
        Me.chkPavimento = New System.Windows.Forms.CheckBox()
        Me.chkSerramento = New System.Windows.Forms.CheckBox()
        Me.chkPareteInterna = New System.Windows.Forms.CheckBox()
        Me.chkPilastro = New System.Windows.Forms.CheckBox()
        Me.chkAngoloInterno = New System.Windows.Forms.CheckBox()
        Me.cmbPavimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSerramento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbApplicaALucernario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLucernario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblApplicaALucernario = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlColorLucernari = New System.Windows.Forms.Panel()
        Me.chkLucernario = New System.Windows.Forms.CheckBox()
        Me.chkEliminaPonti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbApplicaA = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlColorSerrmenti = New System.Windows.Forms.Panel()
        Me.pnlColorPavimento = New System.Windows.Forms.Panel()
        Me.pnlColorSoffittoCopertura = New System.Windows.Forms.Panel()
        Me.pnlColorPilastro = New System.Windows.Forms.Panel()
        Me.pnlColorPareteInterna = New System.Windows.Forms.Panel()
        Me.pnlColorEsterno = New System.Windows.Forms.Panel()
        Me.cmbSoffitto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSoffitto = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkSoloSelezionate = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pnlColorInterno = New System.Windows.Forms.Panel()
        Me.lblApplicaA = New System.Windows.Forms.Label()
        Me.chkTuttiILivelli = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSoloEsterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnCalcolaPonti = New System.Windows.Forms.Button()
        Me.TipWizardPonti = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipWizardPonti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'lblAngoloEsterno
        '
        resources.ApplyResources(Me.lblAngoloEsterno, "lblAngoloEsterno")
        Me.lblAngoloEsterno.BackColor = System.Drawing.Color.Transparent
        Me.lblAngoloEsterno.Name = "lblAngoloEsterno"
        '
        'cmbAngoloEsterno
        '
        Me.cmbAngoloEsterno.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbAngoloEsterno, "cmbAngoloEsterno")
        Me.cmbAngoloEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAngoloEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAngoloEsterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAngoloEsterno.FormattingEnabled = True
        Me.cmbAngoloEsterno.Name = "cmbAngoloEsterno"
        Me.cmbAngoloEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblAngolo
        '
        resources.ApplyResources(Me.lblAngolo, "lblAngolo")
        Me.lblAngolo.BackColor = System.Drawing.Color.Transparent
        Me.lblAngolo.Name = "lblAngolo"
        '
        'cmbAngoloInterno
        '
        Me.cmbAngoloInterno.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbAngoloInterno, "cmbAngoloInterno")
        Me.cmbAngoloInterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAngoloInterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAngoloInterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAngoloInterno.FormattingEnabled = True
        Me.cmbAngoloInterno.Name = "cmbAngoloInterno"
        Me.cmbAngoloInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'txtGruppo
        '
        resources.ApplyResources(Me.txtGruppo, "txtGruppo")
        Me.txtGruppo.Name = "txtGruppo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'lblPareteInterna
        '
        resources.ApplyResources(Me.lblPareteInterna, "lblPareteInterna")
        Me.lblPareteInterna.BackColor = System.Drawing.Color.Transparent
        Me.lblPareteInterna.Name = "lblPareteInterna"
        '
        'cmbPareteInterna
        '
        Me.cmbPareteInterna.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPareteInterna, "cmbPareteInterna")
        Me.cmbPareteInterna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareteInterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareteInterna.ForeColor = System.Drawing.Color.Black
        Me.cmbPareteInterna.FormattingEnabled = True
        Me.cmbPareteInterna.Name = "cmbPareteInterna"
        Me.cmbPareteInterna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblPilastro
        '
        resources.ApplyResources(Me.lblPilastro, "lblPilastro")
        Me.lblPilastro.BackColor = System.Drawing.Color.Transparent
        Me.lblPilastro.Name = "lblPilastro"
        '
        'cmbPilastro
        '
        Me.cmbPilastro.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPilastro, "cmbPilastro")
        Me.cmbPilastro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPilastro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPilastro.ForeColor = System.Drawing.Color.Black
        Me.cmbPilastro.FormattingEnabled = True
        Me.cmbPilastro.Name = "cmbPilastro"
        Me.cmbPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkAngoloEsterno
        '
        resources.ApplyResources(Me.chkAngoloEsterno, "chkAngoloEsterno")
        Me.chkAngoloEsterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAngoloEsterno.ForeColor = System.Drawing.Color.Black
        Me.chkAngoloEsterno.Name = "chkAngoloEsterno"
        Me.chkAngoloEsterno.UseVisualStyleBackColor = False
        '
        'chkPavimento
        '
        resources.ApplyResources(Me.chkPavimento, "chkPavimento")
        Me.chkPavimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkPavimento.Name = "chkPavimento"
        Me.chkPavimento.UseVisualStyleBackColor = False
        '
        'chkSerramento
        '
        resources.ApplyResources(Me.chkSerramento, "chkSerramento")
        Me.chkSerramento.BackColor = System.Drawing.Color.Red
        Me.chkSerramento.Name = "chkSerramento"
        Me.chkSerramento.UseVisualStyleBackColor = False
        '
        'chkPareteInterna
        '
        resources.ApplyResources(Me.chkPareteInterna, "chkPareteInterna")
        Me.chkPareteInterna.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.chkPareteInterna.Name = "chkPareteInterna"
        Me.chkPareteInterna.UseVisualStyleBackColor = False
        '
        'chkPilastro
        '
        resources.ApplyResources(Me.chkPilastro, "chkPilastro")
        Me.chkPilastro.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkPilastro.Name = "chkPilastro"
        Me.chkPilastro.UseVisualStyleBackColor = False
        '
        'chkAngoloInterno
        '
        resources.ApplyResources(Me.chkAngoloInterno, "chkAngoloInterno")
        Me.chkAngoloInterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAngoloInterno.ForeColor = System.Drawing.Color.Black
        Me.chkAngoloInterno.Name = "chkAngoloInterno"
        Me.chkAngoloInterno.UseVisualStyleBackColor = False
        '
        'cmbPavimento
        '
        Me.cmbPavimento.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPavimento, "cmbPavimento")
        Me.cmbPavimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento.FormattingEnabled = True
        Me.cmbPavimento.Name = "cmbPavimento"
        Me.cmbPavimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'cmbSerramento
        '
        Me.cmbSerramento.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbSerramento, "cmbSerramento")
        Me.cmbSerramento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerramento.ForeColor = System.Drawing.Color.Black
        Me.cmbSerramento.FormattingEnabled = True
        Me.cmbSerramento.Name = "cmbSerramento"
        Me.cmbSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.cmbApplicaALucernario, 4, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbLucernario, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblApplicaALucernario, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorLucernari, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.chkLucernario, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbApplicaA, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorSerrmenti, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorPavimento, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorSoffittoCopertura, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorPilastro, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorPareteInterna, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorEsterno, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSoffitto, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAngoloInterno, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAngolo, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAngoloEsterno, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSerramento, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPareteInterna, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtGruppo, 3, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPavimento, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPilastro, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPilastro, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPareteInterna, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPavimento, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPilastro, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkSerramento, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAngoloEsterno, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAngoloEsterno, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAngoloInterno, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPareteInterna, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 3, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.chkSoffitto, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlColorInterno, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblApplicaA, 2, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'cmbApplicaALucernario
        '
        Me.cmbApplicaALucernario.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbApplicaALucernario, "cmbApplicaALucernario")
        Me.cmbApplicaALucernario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbApplicaALucernario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApplicaALucernario.ForeColor = System.Drawing.Color.Black
        Me.cmbApplicaALucernario.FormattingEnabled = True
        Me.cmbApplicaALucernario.Name = "cmbApplicaALucernario"
        Me.cmbApplicaALucernario.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'cmbLucernario
        '
        Me.cmbLucernario.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbLucernario, "cmbLucernario")
        Me.cmbLucernario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLucernario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLucernario.ForeColor = System.Drawing.Color.Black
        Me.cmbLucernario.FormattingEnabled = True
        Me.cmbLucernario.Name = "cmbLucernario"
        Me.cmbLucernario.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblApplicaALucernario
        '
        resources.ApplyResources(Me.lblApplicaALucernario, "lblApplicaALucernario")
        Me.lblApplicaALucernario.Name = "lblApplicaALucernario"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'pnlColorLucernari
        '
        Me.pnlColorLucernari.BackColor = System.Drawing.Color.Red
        Me.pnlColorLucernari.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorLucernari, "pnlColorLucernari")
        Me.pnlColorLucernari.Name = "pnlColorLucernari"
        '
        'chkLucernario
        '
        resources.ApplyResources(Me.chkLucernario, "chkLucernario")
        Me.chkLucernario.BackColor = System.Drawing.Color.Red
        Me.chkLucernario.Name = "chkLucernario"
        Me.chkLucernario.UseVisualStyleBackColor = False
        '
        'chkEliminaPonti
        '
        resources.ApplyResources(Me.chkEliminaPonti, "chkEliminaPonti")
        '
        '
        '
        Me.chkEliminaPonti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEliminaPonti.Name = "chkEliminaPonti"
        Me.chkEliminaPonti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'cmbApplicaA
        '
        Me.cmbApplicaA.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbApplicaA, "cmbApplicaA")
        Me.cmbApplicaA.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbApplicaA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApplicaA.ForeColor = System.Drawing.Color.Black
        Me.cmbApplicaA.FormattingEnabled = True
        Me.cmbApplicaA.Name = "cmbApplicaA"
        Me.cmbApplicaA.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'pnlColorSerrmenti
        '
        Me.pnlColorSerrmenti.BackColor = System.Drawing.Color.Red
        Me.pnlColorSerrmenti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorSerrmenti, "pnlColorSerrmenti")
        Me.pnlColorSerrmenti.Name = "pnlColorSerrmenti"
        '
        'pnlColorPavimento
        '
        Me.pnlColorPavimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlColorPavimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorPavimento, "pnlColorPavimento")
        Me.pnlColorPavimento.Name = "pnlColorPavimento"
        '
        'pnlColorSoffittoCopertura
        '
        Me.pnlColorSoffittoCopertura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlColorSoffittoCopertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorSoffittoCopertura, "pnlColorSoffittoCopertura")
        Me.pnlColorSoffittoCopertura.Name = "pnlColorSoffittoCopertura"
        '
        'pnlColorPilastro
        '
        Me.pnlColorPilastro.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlColorPilastro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorPilastro, "pnlColorPilastro")
        Me.pnlColorPilastro.Name = "pnlColorPilastro"
        '
        'pnlColorPareteInterna
        '
        Me.pnlColorPareteInterna.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlColorPareteInterna.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorPareteInterna, "pnlColorPareteInterna")
        Me.pnlColorPareteInterna.Name = "pnlColorPareteInterna"
        '
        'pnlColorEsterno
        '
        Me.pnlColorEsterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlColorEsterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorEsterno, "pnlColorEsterno")
        Me.pnlColorEsterno.Name = "pnlColorEsterno"
        '
        'cmbSoffitto
        '
        Me.cmbSoffitto.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbSoffitto, "cmbSoffitto")
        Me.cmbSoffitto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto.FormattingEnabled = True
        Me.cmbSoffitto.Name = "cmbSoffitto"
        Me.cmbSoffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'chkSoffitto
        '
        resources.ApplyResources(Me.chkSoffitto, "chkSoffitto")
        Me.chkSoffitto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSoffitto.Name = "chkSoffitto"
        Me.chkSoffitto.UseVisualStyleBackColor = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'chkSoloSelezionate
        '
        resources.ApplyResources(Me.chkSoloSelezionate, "chkSoloSelezionate")
        '
        '
        '
        Me.chkSoloSelezionate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSoloSelezionate.Name = "chkSoloSelezionate"
        Me.chkSoloSelezionate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'pnlColorInterno
        '
        Me.pnlColorInterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlColorInterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnlColorInterno, "pnlColorInterno")
        Me.pnlColorInterno.Name = "pnlColorInterno"
        '
        'lblApplicaA
        '
        resources.ApplyResources(Me.lblApplicaA, "lblApplicaA")
        Me.lblApplicaA.Name = "lblApplicaA"
        '
        'chkTuttiILivelli
        '
        resources.ApplyResources(Me.chkTuttiILivelli, "chkTuttiILivelli")
        '
        '
        '
        Me.chkTuttiILivelli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTuttiILivelli.Name = "chkTuttiILivelli"
        Me.chkTuttiILivelli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkSoloEsterno
        '
        resources.ApplyResources(Me.chkSoloEsterno, "chkSoloEsterno")
        '
        '
        '
        Me.chkSoloEsterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSoloEsterno.Name = "chkSoloEsterno"
        Me.chkSoloEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Name = "Label5"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.ponti_termici_
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'btnCalcolaPonti
        '
        resources.ApplyResources(Me.btnCalcolaPonti, "btnCalcolaPonti")
        Me.btnCalcolaPonti.Name = "btnCalcolaPonti"
        Me.btnCalcolaPonti.UseVisualStyleBackColor = False
        '
        'TipWizardPonti
        '
        Me.TipWizardPonti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TipWizardPonti.Image = My.Resources.help_16
        resources.ApplyResources(Me.TipWizardPonti, "TipWizardPonti")
        Me.TipWizardPonti.Name = "TipWizardPonti"
        Me.TipWizardPonti.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.chkSoloSelezionate, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkSoloEsterno, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkTuttiILivelli, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.chkEliminaPonti, 0, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'frmWizard_PontiTermiciGrafici
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TipWizardPonti)
        Me.Controls.Add(Me.btnCalcolaPonti)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard_PontiTermiciGrafici"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipWizardPonti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblAngoloEsterno As System.Windows.Forms.Label
    Friend WithEvents cmbAngoloEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblAngolo As System.Windows.Forms.Label
    Friend WithEvents cmbAngoloInterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtGruppo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPareteInterna As System.Windows.Forms.Label
    Friend WithEvents cmbPareteInterna As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblPilastro As System.Windows.Forms.Label
    Friend WithEvents cmbPilastro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAngoloEsterno As System.Windows.Forms.CheckBox
    Friend WithEvents chkPavimento As System.Windows.Forms.CheckBox
    Friend WithEvents chkSerramento As System.Windows.Forms.CheckBox
    Friend WithEvents chkPareteInterna As System.Windows.Forms.CheckBox
    Friend WithEvents chkPilastro As System.Windows.Forms.CheckBox
    Friend WithEvents chkAngoloInterno As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPavimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSerramento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbSoffitto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSoffitto As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCalcolaPonti As System.Windows.Forms.Button
    Friend WithEvents chkSoloSelezionate As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkTuttiILivelli As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TipWizardPonti As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents pnlColorSerrmenti As System.Windows.Forms.Panel
    Friend WithEvents pnlColorPavimento As System.Windows.Forms.Panel
    Friend WithEvents pnlColorSoffittoCopertura As System.Windows.Forms.Panel
    Friend WithEvents pnlColorPilastro As System.Windows.Forms.Panel
    Friend WithEvents pnlColorPareteInterna As System.Windows.Forms.Panel
    Friend WithEvents pnlColorEsterno As System.Windows.Forms.Panel
    Friend WithEvents pnlColorInterno As System.Windows.Forms.Panel
    Friend WithEvents cmbApplicaA As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblApplicaA As System.Windows.Forms.Label
    Friend WithEvents chkSoloEsterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkEliminaPonti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pnlColorLucernari As System.Windows.Forms.Panel
    Friend WithEvents chkLucernario As System.Windows.Forms.CheckBox
    Friend WithEvents cmbApplicaALucernario As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLucernario As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblApplicaALucernario As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
