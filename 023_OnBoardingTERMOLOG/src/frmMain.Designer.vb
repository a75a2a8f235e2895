<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_2 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.radioArchivioImporta = New System.Windows.Forms.RadioButton()
        Me.radioArchvioNuovo = New System.Windows.Forms.RadioButton()
        Me.Panel_3 = New System.Windows.Forms.Panel()
        Me.LinkForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel_4 = New System.Windows.Forms.Panel()
        Me.chkCPM = New System.Windows.Forms.CheckBox()
        Me.chkCIC = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label41CiC = New System.Windows.Forms.Label()
        Me.txtCIC_licenza = New System.Windows.Forms.TextBox()
        Me.txtCIC_password = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label39CiC = New System.Windows.Forms.Label()
        Me.txtCIC_email = New System.Windows.Forms.TextBox()
        Me.Label40CiC = New System.Windows.Forms.Label()
        Me.Panel_5 = New System.Windows.Forms.Panel()
        Me.CtrLicenza1 = New OnBoardingTERMOLOG.ctrLicenza()
        Me.Panel_6 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.PanelPallini = New System.Windows.Forms.Panel()
        Me.Panel_2.SuspendLayout()
        Me.Panel_3.SuspendLayout()
        Me.Panel_4.SuspendLayout()
        Me.Panel_5.SuspendLayout()
        Me.Panel_6.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 24.0!)
        Me.Label1.Location = New System.Drawing.Point(84, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 45)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Benvenuto in TERMOLOG"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label2.Location = New System.Drawing.Point(36, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(629, 47)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Configuriamo insieme la tua postazione di lavoro." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Con questa procedura potrai importare i tu" &
    "oi archivi e iniziare a lavorare con TERMOLOG"
        '
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.White
        Me.Panel_2.Controls.Add(Me.Label14)
        Me.Panel_2.Controls.Add(Me.Label8)
        Me.Panel_2.Controls.Add(Me.Label4)
        Me.Panel_2.Controls.Add(Me.radioArchivioImporta)
        Me.Panel_2.Controls.Add(Me.radioArchvioNuovo)
        Me.Panel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_2.Location = New System.Drawing.Point(0, 0)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.Size = New System.Drawing.Size(705, 412)
        Me.Panel_2.TabIndex = 0
        Me.Panel_2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(76, 179)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(228, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Utilizza l'archivio della versione precedente"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(35, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(197, 19)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Quali archivi vuoi installare?"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(76, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(340, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Con questa scelta, potrai usare gli archivi originali di TERMOLOG"
        '
        'radioArchivioImporta
        '
        Me.radioArchivioImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.radioArchivioImporta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioArchivioImporta.Location = New System.Drawing.Point(51, 132)
        Me.radioArchivioImporta.Name = "radioArchivioImporta"
        Me.radioArchivioImporta.Size = New System.Drawing.Size(549, 40)
        Me.radioArchivioImporta.TabIndex = 1
        Me.radioArchivioImporta.TabStop = True
        Me.radioArchivioImporta.Text = "Importa l'archivio della versione di TERMOLOG precedente"
        Me.radioArchivioImporta.UseVisualStyleBackColor = True
        '
        'radioArchvioNuovo
        '
        Me.radioArchvioNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.radioArchvioNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioArchvioNuovo.Location = New System.Drawing.Point(51, 58)
        Me.radioArchvioNuovo.Name = "radioArchvioNuovo"
        Me.radioArchvioNuovo.Size = New System.Drawing.Size(549, 42)
        Me.radioArchvioNuovo.TabIndex = 0
        Me.radioArchvioNuovo.TabStop = True
        Me.radioArchvioNuovo.Text = "Installa gli archivi originali di TERMOLOG"
        Me.radioArchvioNuovo.UseVisualStyleBackColor = True
        '
        'Panel_3
        '
        Me.Panel_3.BackColor = System.Drawing.Color.White
        Me.Panel_3.Controls.Add(Me.LinkForgotPassword)
        Me.Panel_3.Controls.Add(Me.Label9)
        Me.Panel_3.Controls.Add(Me.txtPwd)
        Me.Panel_3.Controls.Add(Me.Label10)
        Me.Panel_3.Controls.Add(Me.txtEmail)
        Me.Panel_3.Controls.Add(Me.Label6)
        Me.Panel_3.Controls.Add(Me.Label11)
        Me.Panel_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_3.Location = New System.Drawing.Point(0, 0)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.Size = New System.Drawing.Size(705, 412)
        Me.Panel_3.TabIndex = 0
        Me.Panel_3.Visible = False
        '
        'LinkForgotPassword
        '
        Me.LinkForgotPassword.AutoSize = True
        Me.LinkForgotPassword.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkForgotPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkForgotPassword.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkForgotPassword.LinkColor = System.Drawing.Color.Black
        Me.LinkForgotPassword.Location = New System.Drawing.Point(221, 200)
        Me.LinkForgotPassword.Name = "LinkForgotPassword"
        Me.LinkForgotPassword.Size = New System.Drawing.Size(179, 19)
        Me.LinkForgotPassword.TabIndex = 2
        Me.LinkForgotPassword.TabStop = True
        Me.LinkForgotPassword.Text = "Ho dimenticato la password"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(34, 171)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 19)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Password"
        '
        'txtPwd
        '
        Me.txtPwd.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPwd.Location = New System.Drawing.Point(136, 168)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(264, 25)
        Me.txtPwd.TabIndex = 1
        Me.txtPwd.UseSystemPasswordChar = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(35, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(145, 19)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Log in Logical Cloud"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEmail.Location = New System.Drawing.Point(136, 132)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(264, 25)
        Me.txtEmail.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(34, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(532, 70)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(34, 135)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 19)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "Email"
        '
        'Panel_4
        '
        Me.Panel_4.BackColor = System.Drawing.Color.White
        Me.Panel_4.Controls.Add(Me.chkCPM)
        Me.Panel_4.Controls.Add(Me.chkCIC)
        Me.Panel_4.Controls.Add(Me.Label3)
        Me.Panel_4.Controls.Add(Me.Label41CiC)
        Me.Panel_4.Controls.Add(Me.txtCIC_licenza)
        Me.Panel_4.Controls.Add(Me.txtCIC_password)
        Me.Panel_4.Controls.Add(Me.Label39)
        Me.Panel_4.Controls.Add(Me.Label7)
        Me.Panel_4.Controls.Add(Me.Label39CiC)
        Me.Panel_4.Controls.Add(Me.txtCIC_email)
        Me.Panel_4.Controls.Add(Me.Label40CiC)
        Me.Panel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_4.Location = New System.Drawing.Point(0, 0)
        Me.Panel_4.Name = "Panel_4"
        Me.Panel_4.Size = New System.Drawing.Size(705, 412)
        Me.Panel_4.TabIndex = 2
        Me.Panel_4.Visible = False
        '
        'chkCPM
        '
        Me.chkCPM.AutoSize = True
        Me.chkCPM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCPM.Location = New System.Drawing.Point(130, 175)
        Me.chkCPM.Name = "chkCPM"
        Me.chkCPM.Size = New System.Drawing.Size(98, 23)
        Me.chkCPM.TabIndex = 56
        Me.chkCPM.Text = "CPM Cloud"
        '
        'chkCIC
        '
        Me.chkCIC.AutoSize = True
        Me.chkCIC.Checked = True
        Me.chkCIC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCIC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCIC.Location = New System.Drawing.Point(130, 146)
        Me.chkCIC.Name = "chkCIC"
        Me.chkCIC.Size = New System.Drawing.Size(137, 23)
        Me.chkCIC.TabIndex = 56
        Me.chkCIC.Text = "Computi In Cloud"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(32, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(537, 19)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Hai acquistato Computi In Cloud o CPM Cloud? Inserisci i tuoi dati, altrimenti pro" &
    "segui"
        '
        'Label41CiC
        '
        Me.Label41CiC.AutoSize = True
        Me.Label41CiC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label41CiC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41CiC.Location = New System.Drawing.Point(32, 112)
        Me.Label41CiC.Name = "Label41CiC"
        Me.Label41CiC.Size = New System.Drawing.Size(94, 19)
        Me.Label41CiC.TabIndex = 55
        Me.Label41CiC.Text = "Codice licenza"
        '
        'txtCIC_licenza
        '
        Me.txtCIC_licenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCIC_licenza.Location = New System.Drawing.Point(130, 109)
        Me.txtCIC_licenza.Name = "txtCIC_licenza"
        Me.txtCIC_licenza.Size = New System.Drawing.Size(264, 25)
        Me.txtCIC_licenza.TabIndex = 0
        '
        'txtCIC_password
        '
        Me.txtCIC_password.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCIC_password.Location = New System.Drawing.Point(130, 179)
        Me.txtCIC_password.Name = "txtCIC_password"
        Me.txtCIC_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCIC_password.Size = New System.Drawing.Size(264, 25)
        Me.txtCIC_password.TabIndex = 2
        Me.txtCIC_password.UseSystemPasswordChar = True
        Me.txtCIC_password.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(32, 146)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(62, 19)
        Me.Label39.TabIndex = 52
        Me.Label39.Text = "Software"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(35, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(265, 19)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "SOLRADEX ID per Computi In Cloud"
        '
        'Label39CiC
        '
        Me.Label39CiC.AutoSize = True
        Me.Label39CiC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label39CiC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39CiC.Location = New System.Drawing.Point(32, 182)
        Me.Label39CiC.Name = "Label39CiC"
        Me.Label39CiC.Size = New System.Drawing.Size(67, 19)
        Me.Label39CiC.TabIndex = 53
        Me.Label39CiC.Text = "Password"
        Me.Label39CiC.Visible = False
        '
        'txtCIC_email
        '
        Me.txtCIC_email.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCIC_email.Location = New System.Drawing.Point(130, 144)
        Me.txtCIC_email.Name = "txtCIC_email"
        Me.txtCIC_email.Size = New System.Drawing.Size(264, 25)
        Me.txtCIC_email.TabIndex = 1
        Me.txtCIC_email.Visible = False
        '
        'Label40CiC
        '
        Me.Label40CiC.AutoSize = True
        Me.Label40CiC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label40CiC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40CiC.Location = New System.Drawing.Point(32, 147)
        Me.Label40CiC.Name = "Label40CiC"
        Me.Label40CiC.Size = New System.Drawing.Size(41, 19)
        Me.Label40CiC.TabIndex = 51
        Me.Label40CiC.Text = "Email"
        Me.Label40CiC.Visible = False
        '
        'Panel_5
        '
        Me.Panel_5.BackColor = System.Drawing.Color.White
        Me.Panel_5.Controls.Add(Me.CtrLicenza1)
        Me.Panel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_5.Location = New System.Drawing.Point(0, 0)
        Me.Panel_5.Name = "Panel_5"
        Me.Panel_5.Size = New System.Drawing.Size(705, 412)
        Me.Panel_5.TabIndex = 2
        Me.Panel_5.Visible = False
        '
        'CtrLicenza1
        '
        Me.CtrLicenza1.BackColor = System.Drawing.Color.White
        Me.CtrLicenza1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrLicenza1.Location = New System.Drawing.Point(13, 12)
        Me.CtrLicenza1.Name = "CtrLicenza1"
        Me.CtrLicenza1.Size = New System.Drawing.Size(672, 295)
        Me.CtrLicenza1.TabIndex = 0
        '
        'Panel_6
        '
        Me.Panel_6.BackColor = System.Drawing.Color.White
        Me.Panel_6.Controls.Add(Me.PictureBox3)
        Me.Panel_6.Controls.Add(Me.Label12)
        Me.Panel_6.Controls.Add(Me.Label13)
        Me.Panel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_6.Location = New System.Drawing.Point(0, 0)
        Me.Panel_6.Name = "Panel_6"
        Me.Panel_6.Size = New System.Drawing.Size(705, 412)
        Me.Panel_6.TabIndex = 0
        Me.Panel_6.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox3.Image = My.Resources.Resources.logoTRM
        Me.PictureBox3.Location = New System.Drawing.Point(297, 80)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(110, 109)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 58
        Me.PictureBox3.TabStop = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(186, 241)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(333, 38)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "Per rendere effettive le tue scelte, premi 'CONCLUDI'." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Buon lavoro con TERMOLOG."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(314, 209)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 19)
        Me.Label13.TabIndex = 56
        Me.Label13.Text = "Hai finito!"
        '
        'Panel_1
        '
        Me.Panel_1.Controls.Add(Me.PictureBox2)
        Me.Panel_1.Controls.Add(Me.PictureBox1)
        Me.Panel_1.Controls.Add(Me.Label1)
        Me.Panel_1.Controls.Add(Me.Label2)
        Me.Panel_1.Location = New System.Drawing.Point(0, 0)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(706, 399)
        Me.Panel_1.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.logoTRM
        Me.PictureBox2.Location = New System.Drawing.Point(36, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(42, 41)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.onboarding
        Me.PictureBox1.Location = New System.Drawing.Point(25, 101)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 280)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 412)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(705, 35)
        Me.PanelBottom.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPallini, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(705, 35)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Location = New System.Drawing.Point(3, 3)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 29)
        Me.btnIndietro.TabIndex = 0
        Me.btnIndietro.Text = "INDIETRO"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Location = New System.Drawing.Point(627, 3)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 29)
        Me.btnAvanti.TabIndex = 1
        Me.btnAvanti.Text = "AVANTI"
        '
        'PanelPallini
        '
        Me.PanelPallini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelPallini.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPallini.Location = New System.Drawing.Point(84, 3)
        Me.PanelPallini.Name = "PanelPallini"
        Me.PanelPallini.Size = New System.Drawing.Size(537, 29)
        Me.PanelPallini.TabIndex = 2
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(705, 447)
        Me.Controls.Add(Me.Panel_1)
        Me.Controls.Add(Me.Panel_2)
        Me.Controls.Add(Me.Panel_6)
        Me.Controls.Add(Me.Panel_4)
        Me.Controls.Add(Me.Panel_5)
        Me.Controls.Add(Me.Panel_3)
        Me.Controls.Add(Me.PanelBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Benvenuto"
        Me.Panel_2.ResumeLayout(False)
        Me.Panel_2.PerformLayout()
        Me.Panel_3.ResumeLayout(False)
        Me.Panel_3.PerformLayout()
        Me.Panel_4.ResumeLayout(False)
        Me.Panel_4.PerformLayout()
        Me.Panel_5.ResumeLayout(False)
        Me.Panel_6.ResumeLayout(False)
        Me.Panel_6.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel_2 As Panel
    Friend WithEvents Panel_4 As Panel
    Friend WithEvents Panel_5 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents radioArchivioImporta As RadioButton
    Friend WithEvents radioArchvioNuovo As RadioButton
    Private WithEvents Label41CiC As Label
    Private WithEvents txtCIC_licenza As TextBox
    Private WithEvents txtCIC_password As TextBox
    Private WithEvents Label39 As Label
    Private WithEvents Label39CiC As Label
    Private WithEvents txtCIC_email As TextBox
    Private WithEvents Label40CiC As Label
    Private WithEvents Label7 As Label
    Friend WithEvents CtrLicenza1 As ctrLicenza
    Friend WithEvents Label8 As Label
    Private WithEvents Label3 As Label
    Friend WithEvents Panel_3 As Panel
    Private WithEvents Label9 As Label
    Private WithEvents txtPwd As TextBox
    Private WithEvents Label10 As Label
    Private WithEvents txtEmail As TextBox
    Private WithEvents Label6 As Label
    Private WithEvents Label11 As Label
    Private WithEvents LinkForgotPassword As LinkLabel
    Friend WithEvents Panel_6 As Panel
    Private WithEvents Label12 As Label
    Private WithEvents Label13 As Label
    Friend WithEvents chkCPM As CheckBox
    Friend WithEvents chkCIC As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel_1 As Panel
    Friend WithEvents PanelBottom As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnIndietro As Button
    Friend WithEvents btnAvanti As Button
    Friend WithEvents PanelPallini As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label14 As Label
End Class
