<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiGenerali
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCommittenteNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCommittenteCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCommittenteTelefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCommittenteEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnFoto = New DevComponents.DotNetBar.ButtonX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblFoto = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbPeriodo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTipoImpianto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.pnlCopertina = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtProgettistaEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtProgettistaTelefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtProgettistaCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProgettistaNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbDiscomfort = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbTitolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCopertina.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label1.Location = New System.Drawing.Point(313, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Comune"
        '
        'txtComune
        '
        Me.txtComune.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtComune.DisabledBackColor = System.Drawing.Color.White
        Me.txtComune.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtComune.ForeColor = System.Drawing.Color.Black
        Me.txtComune.Location = New System.Drawing.Point(316, 42)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(593, 29)
        Me.txtComune.TabIndex = 0
        '
        'txtCommittenteNome
        '
        Me.txtCommittenteNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCommittenteNome.Border.Class = "TextBoxBorder"
        Me.txtCommittenteNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommittenteNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommittenteNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommittenteNome.ForeColor = System.Drawing.Color.Black
        Me.txtCommittenteNome.Location = New System.Drawing.Point(316, 205)
        Me.txtCommittenteNome.Name = "txtCommittenteNome"
        Me.txtCommittenteNome.PreventEnterBeep = True
        Me.txtCommittenteNome.Size = New System.Drawing.Size(283, 29)
        Me.txtCommittenteNome.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label2.Location = New System.Drawing.Point(313, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nome"
        '
        'txtCommittenteCognome
        '
        Me.txtCommittenteCognome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCommittenteCognome.Border.Class = "TextBoxBorder"
        Me.txtCommittenteCognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommittenteCognome.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommittenteCognome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommittenteCognome.ForeColor = System.Drawing.Color.Black
        Me.txtCommittenteCognome.Location = New System.Drawing.Point(619, 205)
        Me.txtCommittenteCognome.Name = "txtCommittenteCognome"
        Me.txtCommittenteCognome.PreventEnterBeep = True
        Me.txtCommittenteCognome.Size = New System.Drawing.Size(290, 29)
        Me.txtCommittenteCognome.TabIndex = 4
        '
        'txtCommittenteTelefono
        '
        Me.txtCommittenteTelefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCommittenteTelefono.Border.Class = "TextBoxBorder"
        Me.txtCommittenteTelefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommittenteTelefono.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommittenteTelefono.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommittenteTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtCommittenteTelefono.Location = New System.Drawing.Point(316, 263)
        Me.txtCommittenteTelefono.Name = "txtCommittenteTelefono"
        Me.txtCommittenteTelefono.PreventEnterBeep = True
        Me.txtCommittenteTelefono.Size = New System.Drawing.Size(593, 29)
        Me.txtCommittenteTelefono.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label3.Location = New System.Drawing.Point(313, 247)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Telefono"
        '
        'txtCommittenteEmail
        '
        Me.txtCommittenteEmail.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCommittenteEmail.Border.Class = "TextBoxBorder"
        Me.txtCommittenteEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommittenteEmail.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommittenteEmail.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommittenteEmail.ForeColor = System.Drawing.Color.Black
        Me.txtCommittenteEmail.Location = New System.Drawing.Point(316, 321)
        Me.txtCommittenteEmail.Name = "txtCommittenteEmail"
        Me.txtCommittenteEmail.PreventEnterBeep = True
        Me.txtCommittenteEmail.Size = New System.Drawing.Size(593, 29)
        Me.txtCommittenteEmail.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label4.Location = New System.Drawing.Point(313, 305)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Email"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(314, 356)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "esempio@esempio.com"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(311, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 25)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Committente"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(314, 167)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(156, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Inserisci i dati del tuo committente"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(22, 15)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 5
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnFoto
        '
        Me.btnFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFoto.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFoto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnFoto.Location = New System.Drawing.Point(316, 923)
        Me.btnFoto.Name = "btnFoto"
        Me.btnFoto.Size = New System.Drawing.Size(593, 33)
        Me.btnFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFoto.TabIndex = 14
        Me.btnFoto.Text = "Allega uno o più foto"
        Me.btnFoto.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label11.Location = New System.Drawing.Point(313, 907)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Foto"
        Me.Label11.Visible = False
        '
        'lblFoto
        '
        Me.lblFoto.AutoSize = True
        Me.lblFoto.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblFoto.ForeColor = System.Drawing.Color.Gray
        Me.lblFoto.Location = New System.Drawing.Point(314, 959)
        Me.lblFoto.Name = "lblFoto"
        Me.lblFoto.Size = New System.Drawing.Size(184, 12)
        Me.lblFoto.TabIndex = 6
        Me.lblFoto.Text = "non hai ancora selezionato nessuna foto"
        Me.lblFoto.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Gray
        Me.Label12.Location = New System.Drawing.Point(314, 637)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(209, 12)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Dati dell’appartamento o dell’unità immobiliare"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(311, 612)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 25)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Costruzione"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label14.Location = New System.Drawing.Point(313, 659)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(111, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Anno di costruzione"
        '
        'cmbPeriodo
        '
        Me.cmbPeriodo.DisplayMember = "Text"
        Me.cmbPeriodo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPeriodo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbPeriodo.ForeColor = System.Drawing.Color.Black
        Me.cmbPeriodo.FormattingEnabled = True
        Me.cmbPeriodo.ItemHeight = 23
        Me.cmbPeriodo.Location = New System.Drawing.Point(316, 676)
        Me.cmbPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbPeriodo.Name = "cmbPeriodo"
        Me.cmbPeriodo.Size = New System.Drawing.Size(471, 29)
        Me.cmbPeriodo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPeriodo.TabIndex = 12
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.ItemHeight = 23
        Me.cmbTipologia.Location = New System.Drawing.Point(316, 735)
        Me.cmbTipologia.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Size = New System.Drawing.Size(471, 29)
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipologia.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label15.Location = New System.Drawing.Point(313, 718)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Tipologia"
        '
        'pctImmagine
        '
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctImmagine.Location = New System.Drawing.Point(0, 0)
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.Size = New System.Drawing.Size(272, 192)
        Me.pctImmagine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctImmagine.TabIndex = 15
        Me.pctImmagine.TabStop = False
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(316, 100)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(471, 29)
        Me.txtIndirizzo.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label16.Location = New System.Drawing.Point(313, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Indirizzo"
        '
        'txtCivico
        '
        Me.txtCivico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivico.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCivico.ForeColor = System.Drawing.Color.Black
        Me.txtCivico.Location = New System.Drawing.Point(807, 100)
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.Size = New System.Drawing.Size(102, 29)
        Me.txtCivico.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label17.Location = New System.Drawing.Point(804, 84)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 13)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Civico"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label18.Location = New System.Drawing.Point(313, 777)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(186, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Tipologia di impianto centralizzato"
        '
        'cmbTipoImpianto
        '
        Me.cmbTipoImpianto.DisplayMember = "Text"
        Me.cmbTipoImpianto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoImpianto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImpianto.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoImpianto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoImpianto.FormattingEnabled = True
        Me.cmbTipoImpianto.ItemHeight = 23
        Me.cmbTipoImpianto.Location = New System.Drawing.Point(316, 794)
        Me.cmbTipoImpianto.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbTipoImpianto.Name = "cmbTipoImpianto"
        Me.cmbTipoImpianto.Size = New System.Drawing.Size(471, 29)
        Me.cmbTipoImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoImpianto.TabIndex = 14
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label19.Location = New System.Drawing.Point(616, 189)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Cognome"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(224, 175)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(44, 13)
        Me.LinkLabel1.TabIndex = 23
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Elimina"
        Me.LinkLabel1.Visible = False
        '
        'pnlCopertina
        '
        Me.pnlCopertina.Controls.Add(Me.LinkLabel1)
        Me.pnlCopertina.Controls.Add(Me.pctImmagine)
        Me.pnlCopertina.Location = New System.Drawing.Point(22, 26)
        Me.pnlCopertina.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCopertina.Name = "pnlCopertina"
        Me.pnlCopertina.Size = New System.Drawing.Size(272, 192)
        Me.pnlCopertina.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label6.Location = New System.Drawing.Point(616, 424)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Cognome"
        '
        'txtProgettistaEmail
        '
        Me.txtProgettistaEmail.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProgettistaEmail.Border.Class = "TextBoxBorder"
        Me.txtProgettistaEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgettistaEmail.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgettistaEmail.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtProgettistaEmail.ForeColor = System.Drawing.Color.Black
        Me.txtProgettistaEmail.Location = New System.Drawing.Point(316, 556)
        Me.txtProgettistaEmail.Name = "txtProgettistaEmail"
        Me.txtProgettistaEmail.PreventEnterBeep = True
        Me.txtProgettistaEmail.Size = New System.Drawing.Size(593, 29)
        Me.txtProgettistaEmail.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(314, 402)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 12)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Inserisci i dati del progettista"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(314, 591)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 12)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "esempio@esempio.com"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label20.Location = New System.Drawing.Point(313, 540)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Email"
        '
        'txtProgettistaTelefono
        '
        Me.txtProgettistaTelefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProgettistaTelefono.Border.Class = "TextBoxBorder"
        Me.txtProgettistaTelefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgettistaTelefono.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgettistaTelefono.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtProgettistaTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtProgettistaTelefono.Location = New System.Drawing.Point(316, 498)
        Me.txtProgettistaTelefono.Name = "txtProgettistaTelefono"
        Me.txtProgettistaTelefono.PreventEnterBeep = True
        Me.txtProgettistaTelefono.Size = New System.Drawing.Size(283, 29)
        Me.txtProgettistaTelefono.TabIndex = 9
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label21.Location = New System.Drawing.Point(313, 482)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "Telefono"
        '
        'txtProgettistaCognome
        '
        Me.txtProgettistaCognome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProgettistaCognome.Border.Class = "TextBoxBorder"
        Me.txtProgettistaCognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgettistaCognome.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgettistaCognome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtProgettistaCognome.ForeColor = System.Drawing.Color.Black
        Me.txtProgettistaCognome.Location = New System.Drawing.Point(619, 440)
        Me.txtProgettistaCognome.Name = "txtProgettistaCognome"
        Me.txtProgettistaCognome.PreventEnterBeep = True
        Me.txtProgettistaCognome.Size = New System.Drawing.Size(290, 29)
        Me.txtProgettistaCognome.TabIndex = 8
        '
        'txtProgettistaNome
        '
        Me.txtProgettistaNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProgettistaNome.Border.Class = "TextBoxBorder"
        Me.txtProgettistaNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgettistaNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgettistaNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtProgettistaNome.ForeColor = System.Drawing.Color.Black
        Me.txtProgettistaNome.Location = New System.Drawing.Point(316, 440)
        Me.txtProgettistaNome.Name = "txtProgettistaNome"
        Me.txtProgettistaNome.PreventEnterBeep = True
        Me.txtProgettistaNome.Size = New System.Drawing.Size(283, 29)
        Me.txtProgettistaNome.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label22.Location = New System.Drawing.Point(313, 424)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 13)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Nome"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(311, 377)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 25)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Progettista"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 971)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1151, 30)
        Me.Panel1.TabIndex = 36
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label24.Location = New System.Drawing.Point(313, 841)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(102, 13)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "Impianto esistente"
        '
        'cmbCombustibile
        '
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.ItemHeight = 23
        Me.cmbCombustibile.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbCombustibile.Location = New System.Drawing.Point(316, 858)
        Me.cmbCombustibile.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Size = New System.Drawing.Size(471, 29)
        Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCombustibile.TabIndex = 15
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Caldaia a Metano"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Caldaia a GPL"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Caldaia a Gasolio"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label25.Location = New System.Drawing.Point(313, 907)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(117, 13)
        Me.Label25.TabIndex = 40
        Me.Label25.Text = "Tolleranza discomfort"
        '
        'cmbDiscomfort
        '
        Me.cmbDiscomfort.DisplayMember = "Text"
        Me.cmbDiscomfort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiscomfort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiscomfort.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbDiscomfort.ForeColor = System.Drawing.Color.Black
        Me.cmbDiscomfort.FormattingEnabled = True
        Me.cmbDiscomfort.ItemHeight = 23
        Me.cmbDiscomfort.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8, Me.ComboItem9, Me.ComboItem10})
        Me.cmbDiscomfort.Location = New System.Drawing.Point(316, 924)
        Me.cmbDiscomfort.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbDiscomfort.Name = "cmbDiscomfort"
        Me.cmbDiscomfort.Size = New System.Drawing.Size(471, 29)
        Me.cmbDiscomfort.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDiscomfort.TabIndex = 16
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "0.1 °C"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "0.2 °C"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "0.5 °C"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "1.0 °C"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label26.Location = New System.Drawing.Point(616, 482)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 13)
        Me.Label26.TabIndex = 35
        Me.Label26.Text = "Titolo"
        '
        'cmbTitolo
        '
        Me.cmbTitolo.DisplayMember = "Text"
        Me.cmbTitolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTitolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTitolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTitolo.FormattingEnabled = True
        Me.cmbTitolo.ItemHeight = 23
        Me.cmbTitolo.Location = New System.Drawing.Point(619, 498)
        Me.cmbTitolo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbTitolo.Name = "cmbTitolo"
        Me.cmbTitolo.Size = New System.Drawing.Size(290, 29)
        Me.cmbTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTitolo.TabIndex = 10
        '
        'ctrDatiGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbTitolo)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmbDiscomfort)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.cmbCombustibile)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtProgettistaEmail)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtProgettistaTelefono)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtProgettistaCognome)
        Me.Controls.Add(Me.txtProgettistaNome)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmbTipoImpianto)
        Me.Controls.Add(Me.txtCivico)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.cmbPeriodo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btnFoto)
        Me.Controls.Add(Me.txtCommittenteEmail)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblFoto)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCommittenteTelefono)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCommittenteCognome)
        Me.Controls.Add(Me.txtCommittenteNome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtComune)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlCopertina)
        Me.Controls.Add(Me.btnAvanti)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Name = "ctrDatiGenerali"
        Me.Size = New System.Drawing.Size(1151, 800)
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCopertina.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCommittenteNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCommittenteCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCommittenteTelefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCommittenteEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFoto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblFoto As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbPeriodo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoImpianto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlCopertina As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtProgettistaEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtProgettistaTelefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtProgettistaCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProgettistaNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbDiscomfort As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmbTitolo As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
