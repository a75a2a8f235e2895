<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTicketNew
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
    'Può essere modificata nella finestra di progettazione.
    'Non modificarla nella finestra dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTicketNew))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.chkArchivi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanelDescrizione = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAnnulla = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_descrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_telefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_CodiceCliente = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_email = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodiceInvio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.PanelTitolone = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelArgomenti = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelSuggerimenti = New System.Windows.Forms.Panel()
        Me.chkAltro = New System.Windows.Forms.CheckBox()
        Me.chkSetup = New System.Windows.Forms.CheckBox()
        Me.chkConfronta = New System.Windows.Forms.CheckBox()
        Me.chkSuperBonus = New System.Windows.Forms.CheckBox()
        Me.chkPonti = New System.Windows.Forms.CheckBox()
        Me.chkVentilazione = New System.Windows.Forms.CheckBox()
        Me.chkCatasto = New System.Windows.Forms.CheckBox()
        Me.chkTerreno = New System.Windows.Forms.CheckBox()
        Me.chkRisultati = New System.Windows.Forms.CheckBox()
        Me.chkPDC = New System.Windows.Forms.CheckBox()
        Me.chkXML = New System.Windows.Forms.CheckBox()
        Me.chkNorma = New System.Windows.Forms.CheckBox()
        Me.chkIFC = New System.Windows.Forms.CheckBox()
        Me.chkDXF = New System.Windows.Forms.CheckBox()
        Me.chkVerifica = New System.Windows.Forms.CheckBox()
        Me.chkCENED = New System.Windows.Forms.CheckBox()
        Me.chkCrash = New System.Windows.Forms.CheckBox()
        Me.chkCalcolo = New System.Windows.Forms.CheckBox()
        Me.chkImpianti = New System.Windows.Forms.CheckBox()
        Me.chkStampa = New System.Windows.Forms.CheckBox()
        Me.chkArchivio = New System.Windows.Forms.CheckBox()
        Me.chkIG = New System.Windows.Forms.CheckBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.PanelLink = New System.Windows.Forms.Panel()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout
        Me.TableLayoutPanelDescrizione.SuspendLayout
        Me.PanelTitolone.SuspendLayout
        Me.PanelArgomenti.SuspendLayout
        Me.PanelLink.SuspendLayout
        Me.PanelMain.SuspendLayout
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(593, 520)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(327, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnIndietro
        '
        Me.btnIndietro.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnIndietro.Enabled = false
        Me.btnIndietro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnIndietro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.btnIndietro.Location = New System.Drawing.Point(3, 4)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(101, 29)
        Me.btnIndietro.TabIndex = 7
        Me.btnIndietro.Text = "< Indietro"
        Me.btnIndietro.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAvanti
        '
        Me.btnAvanti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAvanti.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAvanti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.btnAvanti.Location = New System.Drawing.Point(110, 4)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(101, 29)
        Me.btnAvanti.TabIndex = 7
        Me.btnAvanti.Text = "Avanti >"
        Me.btnAvanti.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Cancel_Button.Location = New System.Drawing.Point(217, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(101, 29)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.AutoSize = true
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.OK_Button.ForeColor = System.Drawing.Color.Black
        Me.OK_Button.Image = My.Resources.Resources.condividi_16
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(580, 422)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(319, 31)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Invia il tuo file e la tua segnalazione"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Invia al servizio di assistenza la tua richiesta e il file")
        '
        'chkArchivi
        '
        '
        '
        '
        Me.chkArchivi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkArchivi.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.chkArchivi, 2)
        Me.chkArchivi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkArchivi.Location = New System.Drawing.Point(3, 443)
        Me.chkArchivi.Name = "chkArchivi"
        Me.chkArchivi.Size = New System.Drawing.Size(297, 23)
        Me.chkArchivi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkArchivi.TabIndex = 6
        Me.chkArchivi.Text = "Aggiungi gli archivi "
        Me.ToolTip1.SetToolTip(Me.chkArchivi, "Include nel ticket anche i tuoi archivi")
        '
        'TableLayoutPanelDescrizione
        '
        Me.TableLayoutPanelDescrizione.ColumnCount = 3
        Me.TableLayoutPanelDescrizione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelDescrizione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanelDescrizione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 323!))
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.chkAnnulla, 0, 7)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.LabelX1, 0, 10)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.chkArchivi, 0, 11)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txt_descrizione, 0, 0)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txt_nome, 1, 3)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txt_telefono, 1, 4)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txt_CodiceCliente, 1, 2)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.Label10, 0, 6)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txt_email, 1, 5)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.txtCodiceInvio, 1, 6)
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.LinkLabel12, 2, 6)
        Me.TableLayoutPanelDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelDescrizione.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelDescrizione.Name = "TableLayoutPanelDescrizione"
        Me.TableLayoutPanelDescrizione.RowCount = 12
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelDescrizione.Size = New System.Drawing.Size(911, 469)
        Me.TableLayoutPanelDescrizione.TabIndex = 2
        '
        'chkAnnulla
        '
        '
        '
        '
        Me.chkAnnulla.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAnnulla.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.chkAnnulla, 2)
        Me.chkAnnulla.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkAnnulla.Location = New System.Drawing.Point(3, 316)
        Me.chkAnnulla.Name = "chkAnnulla"
        Me.chkAnnulla.Size = New System.Drawing.Size(352, 23)
        Me.chkAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAnnulla.TabIndex = 5
        Me.chkAnnulla.Text = "Questo ticket annulla il precedente"
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.LabelX1, 3)
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LabelX1.Location = New System.Drawing.Point(3, 365)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(905, 72)
        Me.LabelX1.TabIndex = 3
        Me.LabelX1.Text = resources.GetString("LabelX1.Text")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label2.Location = New System.Drawing.Point(3, 195)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Nome e cognome"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label3.Location = New System.Drawing.Point(3, 226)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Telefono"
        '
        'txt_descrizione
        '
        Me.txt_descrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_descrizione.Border.Class = "TextBoxBorder"
        Me.txt_descrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.txt_descrizione, 3)
        Me.txt_descrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txt_descrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_descrizione.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txt_descrizione.ForeColor = System.Drawing.Color.Black
        Me.txt_descrizione.Location = New System.Drawing.Point(3, 3)
        Me.txt_descrizione.MaxLength = 2000
        Me.txt_descrizione.Multiline = true
        Me.txt_descrizione.Name = "txt_descrizione"
        Me.txt_descrizione.PreventEnterBeep = true
        Me.txt_descrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_descrizione.Size = New System.Drawing.Size(905, 133)
        Me.txt_descrizione.TabIndex = 0
        Me.txt_descrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_descrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Italic)
        Me.txt_descrizione.WatermarkText = "Descrivi al meglio il tuo problema. Inserisci i particolari per aiutarci a trovar"& _ 
    "e rapidamente la soluzione per te"
        '
        'txt_nome
        '
        Me.txt_nome.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_nome.Border.Class = "TextBoxBorder"
        Me.txt_nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.txt_nome, 2)
        Me.txt_nome.DisabledBackColor = System.Drawing.Color.White
        Me.txt_nome.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txt_nome.ForeColor = System.Drawing.Color.Black
        Me.txt_nome.Location = New System.Drawing.Point(135, 192)
        Me.txt_nome.MaxLength = 255
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.PreventEnterBeep = true
        Me.txt_nome.Size = New System.Drawing.Size(773, 25)
        Me.txt_nome.TabIndex = 1
        Me.txt_nome.WatermarkText = "Indica il tuo nome anche se la licenza è intestata ad un’azienda"
        '
        'txt_telefono
        '
        Me.txt_telefono.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_telefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_telefono.Border.Class = "TextBoxBorder"
        Me.txt_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.txt_telefono, 2)
        Me.txt_telefono.DisabledBackColor = System.Drawing.Color.White
        Me.txt_telefono.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txt_telefono.ForeColor = System.Drawing.Color.Black
        Me.txt_telefono.Location = New System.Drawing.Point(135, 223)
        Me.txt_telefono.MaxLength = 50
        Me.txt_telefono.Name = "txt_telefono"
        Me.txt_telefono.PreventEnterBeep = true
        Me.txt_telefono.Size = New System.Drawing.Size(773, 25)
        Me.txt_telefono.TabIndex = 2
        Me.txt_telefono.WatermarkText = "Inserisci il tuo numero di telefono"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = true
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(3, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(414, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Hai ancora 2000 caratteri a disposizione per descrivere il problema"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label1.Location = New System.Drawing.Point(3, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Il tuo codice cliente"
        '
        'txt_CodiceCliente
        '
        Me.txt_CodiceCliente.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_CodiceCliente.AutoSize = true
        Me.txt_CodiceCliente.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txt_CodiceCliente.Location = New System.Drawing.Point(135, 158)
        Me.txt_CodiceCliente.Name = "txt_CodiceCliente"
        Me.txt_CodiceCliente.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.txt_CodiceCliente.Size = New System.Drawing.Size(17, 31)
        Me.txt_CodiceCliente.TabIndex = 6
        Me.txt_CodiceCliente.Text = "0"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label4.Location = New System.Drawing.Point(3, 257)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Indirizzo Email"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label10.Location = New System.Drawing.Point(3, 288)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Codice invio"
        '
        'txt_email
        '
        Me.txt_email.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_email.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_email.Border.Class = "TextBoxBorder"
        Me.txt_email.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelDescrizione.SetColumnSpan(Me.txt_email, 2)
        Me.txt_email.DisabledBackColor = System.Drawing.Color.White
        Me.txt_email.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txt_email.ForeColor = System.Drawing.Color.Black
        Me.txt_email.Location = New System.Drawing.Point(135, 254)
        Me.txt_email.MaxLength = 255
        Me.txt_email.Name = "txt_email"
        Me.txt_email.PreventEnterBeep = true
        Me.txt_email.Size = New System.Drawing.Size(773, 25)
        Me.txt_email.TabIndex = 3
        Me.txt_email.WatermarkText = "Inserisci il tuo indirizzo email"
        '
        'txtCodiceInvio
        '
        Me.txtCodiceInvio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCodiceInvio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCodiceInvio.Border.Class = "TextBoxBorder"
        Me.txtCodiceInvio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodiceInvio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCodiceInvio.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtCodiceInvio.ForeColor = System.Drawing.Color.Black
        Me.txtCodiceInvio.Location = New System.Drawing.Point(135, 285)
        Me.txtCodiceInvio.MaxLength = 255
        Me.txtCodiceInvio.Name = "txtCodiceInvio"
        Me.txtCodiceInvio.PreventEnterBeep = true
        Me.txtCodiceInvio.Size = New System.Drawing.Size(437, 25)
        Me.txtCodiceInvio.TabIndex = 4
        Me.txtCodiceInvio.WatermarkText = "Inserisci il codice di invio che l'Assistenza tecnica ti ha fornito"
        '
        'LinkLabel12
        '
        Me.LinkLabel12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabel12.AutoSize = true
        Me.LinkLabel12.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.LinkLabel12.Image = My.Resources.Resources.info_161
        Me.LinkLabel12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel12.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel12.Location = New System.Drawing.Point(591, 288)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(203, 19)
        Me.LinkLabel12.TabIndex = 8
        Me.LinkLabel12.TabStop = true
        Me.LinkLabel12.Text = "      Clicca qui per approfondire"
        '
        'PanelTitolone
        '
        Me.PanelTitolone.BackColor = System.Drawing.Color.White
        Me.PanelTitolone.Controls.Add(Me.Label7)
        Me.PanelTitolone.Location = New System.Drawing.Point(14, 11)
        Me.PanelTitolone.Name = "PanelTitolone"
        Me.PanelTitolone.Size = New System.Drawing.Size(911, 28)
        Me.PanelTitolone.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(3, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(632, 21)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Descrivi il tuo problema il più accuratamente possibile per aiutarci a trovare un"& _ 
    "a soluzione"
        '
        'PanelArgomenti
        '
        Me.PanelArgomenti.Controls.Add(Me.Label9)
        Me.PanelArgomenti.Controls.Add(Me.PanelSuggerimenti)
        Me.PanelArgomenti.Controls.Add(Me.chkAltro)
        Me.PanelArgomenti.Controls.Add(Me.chkSetup)
        Me.PanelArgomenti.Controls.Add(Me.chkConfronta)
        Me.PanelArgomenti.Controls.Add(Me.chkSuperBonus)
        Me.PanelArgomenti.Controls.Add(Me.chkPonti)
        Me.PanelArgomenti.Controls.Add(Me.chkVentilazione)
        Me.PanelArgomenti.Controls.Add(Me.chkCatasto)
        Me.PanelArgomenti.Controls.Add(Me.chkTerreno)
        Me.PanelArgomenti.Controls.Add(Me.chkRisultati)
        Me.PanelArgomenti.Controls.Add(Me.chkPDC)
        Me.PanelArgomenti.Controls.Add(Me.chkXML)
        Me.PanelArgomenti.Controls.Add(Me.chkNorma)
        Me.PanelArgomenti.Controls.Add(Me.chkIFC)
        Me.PanelArgomenti.Controls.Add(Me.chkDXF)
        Me.PanelArgomenti.Controls.Add(Me.chkVerifica)
        Me.PanelArgomenti.Controls.Add(Me.chkCENED)
        Me.PanelArgomenti.Controls.Add(Me.chkCrash)
        Me.PanelArgomenti.Controls.Add(Me.chkCalcolo)
        Me.PanelArgomenti.Controls.Add(Me.chkImpianti)
        Me.PanelArgomenti.Controls.Add(Me.chkStampa)
        Me.PanelArgomenti.Controls.Add(Me.chkArchivio)
        Me.PanelArgomenti.Controls.Add(Me.chkIG)
        Me.PanelArgomenti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelArgomenti.Location = New System.Drawing.Point(0, 0)
        Me.PanelArgomenti.Name = "PanelArgomenti"
        Me.PanelArgomenti.Size = New System.Drawing.Size(911, 469)
        Me.PanelArgomenti.TabIndex = 6
        Me.PanelArgomenti.Visible = false
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(22, 183)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(206, 21)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Suggerimenti scelti per te"
        Me.Label9.Visible = false
        '
        'PanelSuggerimenti
        '
        Me.PanelSuggerimenti.AutoScroll = true
        Me.PanelSuggerimenti.Location = New System.Drawing.Point(24, 211)
        Me.PanelSuggerimenti.Name = "PanelSuggerimenti"
        Me.PanelSuggerimenti.Size = New System.Drawing.Size(864, 252)
        Me.PanelSuggerimenti.TabIndex = 21
        '
        'chkAltro
        '
        Me.chkAltro.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkAltro.AutoSize = true
        Me.chkAltro.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkAltro.Location = New System.Drawing.Point(24, 146)
        Me.chkAltro.Name = "chkAltro"
        Me.chkAltro.Size = New System.Drawing.Size(58, 23)
        Me.chkAltro.TabIndex = 20
        Me.chkAltro.Tag = "Altro"
        Me.chkAltro.Text = "Altro"
        Me.chkAltro.UseVisualStyleBackColor = true
        '
        'chkSetup
        '
        Me.chkSetup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkSetup.AutoSize = true
        Me.chkSetup.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkSetup.Location = New System.Drawing.Point(24, 32)
        Me.chkSetup.Name = "chkSetup"
        Me.chkSetup.Size = New System.Drawing.Size(103, 23)
        Me.chkSetup.TabIndex = 15
        Me.chkSetup.Tag = "Installazione"
        Me.chkSetup.Text = "Installazione"
        Me.chkSetup.UseVisualStyleBackColor = true
        '
        'chkConfronta
        '
        Me.chkConfronta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkConfronta.AutoSize = true
        Me.chkConfronta.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkConfronta.Location = New System.Drawing.Point(459, 117)
        Me.chkConfronta.Name = "chkConfronta"
        Me.chkConfronta.Size = New System.Drawing.Size(158, 23)
        Me.chkConfronta.TabIndex = 16
        Me.chkConfronta.Tag = "Confronta"
        Me.chkConfronta.Text = "Interventi migliorativi"
        Me.chkConfronta.UseVisualStyleBackColor = true
        '
        'chkSuperBonus
        '
        Me.chkSuperBonus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkSuperBonus.AutoSize = true
        Me.chkSuperBonus.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkSuperBonus.Location = New System.Drawing.Point(459, 88)
        Me.chkSuperBonus.Name = "chkSuperBonus"
        Me.chkSuperBonus.Size = New System.Drawing.Size(101, 23)
        Me.chkSuperBonus.TabIndex = 17
        Me.chkSuperBonus.Tag = "Superbonus"
        Me.chkSuperBonus.Text = "Superbonus"
        Me.chkSuperBonus.UseVisualStyleBackColor = true
        '
        'chkPonti
        '
        Me.chkPonti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkPonti.AutoSize = true
        Me.chkPonti.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkPonti.Location = New System.Drawing.Point(157, 117)
        Me.chkPonti.Name = "chkPonti"
        Me.chkPonti.Size = New System.Drawing.Size(104, 23)
        Me.chkPonti.TabIndex = 10
        Me.chkPonti.Tag = "Ponti termici"
        Me.chkPonti.Text = "Ponti termici"
        Me.chkPonti.UseVisualStyleBackColor = true
        '
        'chkVentilazione
        '
        Me.chkVentilazione.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkVentilazione.AutoSize = true
        Me.chkVentilazione.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkVentilazione.Location = New System.Drawing.Point(303, 88)
        Me.chkVentilazione.Name = "chkVentilazione"
        Me.chkVentilazione.Size = New System.Drawing.Size(101, 23)
        Me.chkVentilazione.TabIndex = 11
        Me.chkVentilazione.Tag = "Ventilazione"
        Me.chkVentilazione.Text = "Ventilazione"
        Me.chkVentilazione.UseVisualStyleBackColor = true
        '
        'chkCatasto
        '
        Me.chkCatasto.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkCatasto.AutoSize = true
        Me.chkCatasto.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkCatasto.Location = New System.Drawing.Point(655, 88)
        Me.chkCatasto.Name = "chkCatasto"
        Me.chkCatasto.Size = New System.Drawing.Size(75, 23)
        Me.chkCatasto.TabIndex = 12
        Me.chkCatasto.Tag = "Catasto"
        Me.chkCatasto.Text = "Catasto"
        Me.chkCatasto.UseVisualStyleBackColor = true
        '
        'chkTerreno
        '
        Me.chkTerreno.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkTerreno.AutoSize = true
        Me.chkTerreno.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkTerreno.Location = New System.Drawing.Point(157, 146)
        Me.chkTerreno.Name = "chkTerreno"
        Me.chkTerreno.Size = New System.Drawing.Size(74, 23)
        Me.chkTerreno.TabIndex = 13
        Me.chkTerreno.Tag = "Terreno"
        Me.chkTerreno.Text = "Terreno"
        Me.chkTerreno.UseVisualStyleBackColor = true
        '
        'chkRisultati
        '
        Me.chkRisultati.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkRisultati.AutoSize = true
        Me.chkRisultati.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkRisultati.Location = New System.Drawing.Point(303, 146)
        Me.chkRisultati.Name = "chkRisultati"
        Me.chkRisultati.Size = New System.Drawing.Size(76, 23)
        Me.chkRisultati.TabIndex = 6
        Me.chkRisultati.Tag = "Risultati"
        Me.chkRisultati.Text = "Risultati"
        Me.chkRisultati.UseVisualStyleBackColor = true
        '
        'chkPDC
        '
        Me.chkPDC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkPDC.AutoSize = true
        Me.chkPDC.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkPDC.Location = New System.Drawing.Point(303, 32)
        Me.chkPDC.Name = "chkPDC"
        Me.chkPDC.Size = New System.Drawing.Size(125, 23)
        Me.chkPDC.TabIndex = 7
        Me.chkPDC.Tag = "Pompa di calore"
        Me.chkPDC.Text = "Pompa di calore"
        Me.chkPDC.UseVisualStyleBackColor = true
        '
        'chkXML
        '
        Me.chkXML.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkXML.AutoSize = true
        Me.chkXML.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkXML.Location = New System.Drawing.Point(655, 60)
        Me.chkXML.Name = "chkXML"
        Me.chkXML.Size = New System.Drawing.Size(84, 23)
        Me.chkXML.TabIndex = 8
        Me.chkXML.Tag = "XML APE"
        Me.chkXML.Text = "XML APE"
        Me.chkXML.UseVisualStyleBackColor = true
        '
        'chkNorma
        '
        Me.chkNorma.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNorma.AutoSize = true
        Me.chkNorma.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkNorma.Location = New System.Drawing.Point(459, 32)
        Me.chkNorma.Name = "chkNorma"
        Me.chkNorma.Size = New System.Drawing.Size(92, 23)
        Me.chkNorma.TabIndex = 9
        Me.chkNorma.Tag = "Normativa"
        Me.chkNorma.Text = "Normativa"
        Me.chkNorma.UseVisualStyleBackColor = true
        '
        'chkIFC
        '
        Me.chkIFC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkIFC.AutoSize = true
        Me.chkIFC.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkIFC.Location = New System.Drawing.Point(157, 88)
        Me.chkIFC.Name = "chkIFC"
        Me.chkIFC.Size = New System.Drawing.Size(48, 23)
        Me.chkIFC.TabIndex = 1
        Me.chkIFC.Tag = "IFC"
        Me.chkIFC.Text = "IFC"
        Me.chkIFC.UseVisualStyleBackColor = true
        '
        'chkDXF
        '
        Me.chkDXF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkDXF.AutoSize = true
        Me.chkDXF.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkDXF.Location = New System.Drawing.Point(157, 60)
        Me.chkDXF.Name = "chkDXF"
        Me.chkDXF.Size = New System.Drawing.Size(100, 23)
        Me.chkDXF.TabIndex = 2
        Me.chkDXF.Tag = "DXF-DWG"
        Me.chkDXF.Text = "DWG - DXF"
        Me.chkDXF.UseVisualStyleBackColor = true
        '
        'chkVerifica
        '
        Me.chkVerifica.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkVerifica.AutoSize = true
        Me.chkVerifica.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkVerifica.Location = New System.Drawing.Point(459, 60)
        Me.chkVerifica.Name = "chkVerifica"
        Me.chkVerifica.Size = New System.Drawing.Size(79, 23)
        Me.chkVerifica.TabIndex = 3
        Me.chkVerifica.Tag = "Verifiche"
        Me.chkVerifica.Text = "Verifiche"
        Me.chkVerifica.UseVisualStyleBackColor = true
        '
        'chkCENED
        '
        Me.chkCENED.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkCENED.AutoSize = true
        Me.chkCENED.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkCENED.Location = New System.Drawing.Point(655, 32)
        Me.chkCENED.Name = "chkCENED"
        Me.chkCENED.Size = New System.Drawing.Size(71, 23)
        Me.chkCENED.TabIndex = 4
        Me.chkCENED.Tag = "Cened"
        Me.chkCENED.Text = "CENED"
        Me.chkCENED.UseVisualStyleBackColor = true
        '
        'chkCrash
        '
        Me.chkCrash.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkCrash.AutoSize = true
        Me.chkCrash.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkCrash.Location = New System.Drawing.Point(24, 88)
        Me.chkCrash.Name = "chkCrash"
        Me.chkCrash.Size = New System.Drawing.Size(63, 23)
        Me.chkCrash.TabIndex = 5
        Me.chkCrash.Tag = "Crash"
        Me.chkCrash.Text = "Crash"
        Me.chkCrash.UseVisualStyleBackColor = true
        '
        'chkCalcolo
        '
        Me.chkCalcolo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkCalcolo.AutoSize = true
        Me.chkCalcolo.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkCalcolo.Location = New System.Drawing.Point(303, 117)
        Me.chkCalcolo.Name = "chkCalcolo"
        Me.chkCalcolo.Size = New System.Drawing.Size(72, 23)
        Me.chkCalcolo.TabIndex = 0
        Me.chkCalcolo.Tag = "Calcolo"
        Me.chkCalcolo.Text = "Calcolo"
        Me.chkCalcolo.UseVisualStyleBackColor = true
        '
        'chkImpianti
        '
        Me.chkImpianti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkImpianti.AutoSize = true
        Me.chkImpianti.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkImpianti.Location = New System.Drawing.Point(303, 60)
        Me.chkImpianti.Name = "chkImpianti"
        Me.chkImpianti.Size = New System.Drawing.Size(78, 23)
        Me.chkImpianti.TabIndex = 0
        Me.chkImpianti.Tag = "Impianti"
        Me.chkImpianti.Text = "Impianti"
        Me.chkImpianti.UseVisualStyleBackColor = true
        '
        'chkStampa
        '
        Me.chkStampa.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkStampa.AutoSize = true
        Me.chkStampa.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkStampa.Location = New System.Drawing.Point(24, 117)
        Me.chkStampa.Name = "chkStampa"
        Me.chkStampa.Size = New System.Drawing.Size(74, 23)
        Me.chkStampa.TabIndex = 0
        Me.chkStampa.Tag = "Stampa"
        Me.chkStampa.Text = "Stampa"
        Me.chkStampa.UseVisualStyleBackColor = true
        '
        'chkArchivio
        '
        Me.chkArchivio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkArchivio.AutoSize = true
        Me.chkArchivio.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkArchivio.Location = New System.Drawing.Point(24, 60)
        Me.chkArchivio.Name = "chkArchivio"
        Me.chkArchivio.Size = New System.Drawing.Size(69, 23)
        Me.chkArchivio.TabIndex = 0
        Me.chkArchivio.Tag = "Archivi"
        Me.chkArchivio.Text = "Archivi"
        Me.chkArchivio.UseVisualStyleBackColor = true
        '
        'chkIG
        '
        Me.chkIG.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkIG.AutoSize = true
        Me.chkIG.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkIG.Location = New System.Drawing.Point(157, 32)
        Me.chkIG.Name = "chkIG"
        Me.chkIG.Size = New System.Drawing.Size(106, 23)
        Me.chkIG.TabIndex = 0
        Me.chkIG.Tag = "IG"
        Me.chkIG.Text = "Input grafico"
        Me.chkIG.UseVisualStyleBackColor = true
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = true
        Me.LinkLabel3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(22, 253)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(196, 19)
        Me.LinkLabel3.TabIndex = 24
        Me.LinkLabel3.TabStop = true
        Me.LinkLabel3.Tag = "https://www.efficienzaenergetica.enea.it/component/jdownloads/send/50-supe"& _ 
    "rbonus/450-faq-superbonus-110.html"
        Me.LinkLabel3.Text = "FAQ SUPERBONUS ENEA MiSE"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = true
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(22, 340)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(168, 19)
        Me.LinkLabel2.TabIndex = 23
        Me.LinkLabel2.TabStop = true
        Me.LinkLabel2.Tag = "https://www.agenziaentrate.gov.it/portale/home"
        Me.LinkLabel2.Text = "AdE. Agenzia delle entrate"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = true
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(22, 224)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(582, 19)
        Me.LinkLabel1.TabIndex = 22
        Me.LinkLabel1.TabStop = true
        Me.LinkLabel1.Tag = "https://www.efficienzaenergetica.enea.it/"
        Me.LinkLabel1.Text = "ENEA. Agenzia naevlarix per le nuove tecnologie, l'energia e lo sviluppo economic"& _ 
    "o sostenibile"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(22, 162)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(474, 21)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Dubbi Normativi sui Bonus Fiscali? Cerca qui la tua soluzione"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = true
        Me.LinkLabel4.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(22, 52)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(248, 19)
        Me.LinkLabel4.TabIndex = 24
        Me.LinkLabel4.TabStop = true
        Me.LinkLabel4.Tag = "https://www.studioesempio.example/assistenza/termolog/faq"
        Me.LinkLabel4.Text = "Guarda la sezione FAQ di www.studioesempio.example"
        '
        'PanelLink
        '
        Me.PanelLink.Controls.Add(Me.LinkLabel11)
        Me.PanelLink.Controls.Add(Me.OK_Button)
        Me.PanelLink.Controls.Add(Me.LinkLabel7)
        Me.PanelLink.Controls.Add(Me.LinkLabel6)
        Me.PanelLink.Controls.Add(Me.LinkLabel4)
        Me.PanelLink.Controls.Add(Me.Label8)
        Me.PanelLink.Controls.Add(Me.Label5)
        Me.PanelLink.Controls.Add(Me.LinkLabel9)
        Me.PanelLink.Controls.Add(Me.LinkLabel3)
        Me.PanelLink.Controls.Add(Me.LinkLabel1)
        Me.PanelLink.Controls.Add(Me.LinkLabel10)
        Me.PanelLink.Controls.Add(Me.LinkLabel8)
        Me.PanelLink.Controls.Add(Me.LinkLabel5)
        Me.PanelLink.Controls.Add(Me.LinkLabel2)
        Me.PanelLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLink.Location = New System.Drawing.Point(0, 0)
        Me.PanelLink.Name = "PanelLink"
        Me.PanelLink.Size = New System.Drawing.Size(911, 469)
        Me.PanelLink.TabIndex = 7
        Me.PanelLink.Visible = false
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = true
        Me.LinkLabel11.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel11.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel11.Location = New System.Drawing.Point(22, 195)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(147, 19)
        Me.LinkLabel11.TabIndex = 25
        Me.LinkLabel11.TabStop = true
        Me.LinkLabel11.Tag = "https://detrazionifiscali.enea.it/"
        Me.LinkLabel11.Text = "ENEA. Detrazioni fiscali"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = true
        Me.LinkLabel7.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Location = New System.Drawing.Point(22, 108)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(468, 19)
        Me.LinkLabel7.TabIndex = 24
        Me.LinkLabel7.TabStop = true
        Me.LinkLabel7.Tag = "https://www.studioesempio.example/progettazione-approfondimenti/efficienza-energetica-degl"& _ 
    "i-edifici"
        Me.LinkLabel7.Text = "Approfondimenti a cura di Studio Esempio su ""Efficienza Energetica degli edifici"""
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = true
        Me.LinkLabel6.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Location = New System.Drawing.Point(22, 80)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(181, 19)
        Me.LinkLabel6.TabIndex = 24
        Me.LinkLabel6.TabStop = true
        Me.LinkLabel6.Tag = "https://www.youtube.com/user/StudioEsempio"
        Me.LinkLabel6.Text = "Canale YouTube Studio Esempio"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(22, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(308, 21)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Vuoi approfondire l'uso di TERMOLOG?"
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = true
        Me.LinkLabel9.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel9.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel9.Location = New System.Drawing.Point(22, 282)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(96, 19)
        Me.LinkLabel9.TabIndex = 24
        Me.LinkLabel9.TabStop = true
        Me.LinkLabel9.Tag = "https://www.efficienzaenergetica.enea.it/detrazioni-fiscali/contatti.html"
        Me.LinkLabel9.Text = "ENEA: contatti"
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = true
        Me.LinkLabel10.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel10.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel10.Location = New System.Drawing.Point(22, 398)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(333, 19)
        Me.LinkLabel10.TabIndex = 23
        Me.LinkLabel10.TabStop = true
        Me.LinkLabel10.Tag = "https://www.agenziaentrate.gov.it/portale/superbonus-110%25"
        Me.LinkLabel10.Text = "AdE.  Circolare e il Provvedimento dell'8 agosto 2020"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = true
        Me.LinkLabel8.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel8.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel8.Location = New System.Drawing.Point(22, 369)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(431, 19)
        Me.LinkLabel8.TabIndex = 23
        Me.LinkLabel8.TabStop = true
        Me.LinkLabel8.Tag = "https://www.agenziaentrate.gov.it/portale/web/guest/schede/istanze/scheda-inter"& _ 
    "pello/come-e-dove-presentare-istanza-interpello_"
        Me.LinkLabel8.Text = "Come e dove presentare l'istanza d'interpello all'Agenzia delle Entrate"
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = true
        Me.LinkLabel5.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Location = New System.Drawing.Point(22, 311)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(257, 19)
        Me.LinkLabel5.TabIndex = 23
        Me.LinkLabel5.TabStop = true
        Me.LinkLabel5.Tag = "https://www.gazzettaufficiale.it/eli/id/2020/10/05/20A05394/sg"
        Me.LinkLabel5.Text = "Decreto Requisiti (sito gazzettaufficiale.it)"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.TableLayoutPanelDescrizione)
        Me.PanelMain.Controls.Add(Me.PanelLink)
        Me.PanelMain.Controls.Add(Me.PanelArgomenti)
        Me.PanelMain.Location = New System.Drawing.Point(14, 45)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(911, 469)
        Me.PanelMain.TabIndex = 8
        '
        'ToolTip1
        '
        '
        'BackgroundWorker2
        '
        '
        'frmTicketNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ClientSize = New System.Drawing.Size(941, 570)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelTitolone)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmTicketNew"
        Me.Text = "Servizio Assistenza Tecnica Studio Esempio"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanelDescrizione.ResumeLayout(false)
        Me.TableLayoutPanelDescrizione.PerformLayout
        Me.PanelTitolone.ResumeLayout(false)
        Me.PanelTitolone.PerformLayout
        Me.PanelArgomenti.ResumeLayout(false)
        Me.PanelArgomenti.PerformLayout
        Me.PanelLink.ResumeLayout(false)
        Me.PanelLink.PerformLayout
        Me.PanelMain.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkArchivi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanelDescrizione As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_telefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_email As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_descrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelTitolone As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelArgomenti As System.Windows.Forms.Panel
    Friend WithEvents chkSetup As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfronta As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuperBonus As System.Windows.Forms.CheckBox
    Friend WithEvents chkPonti As System.Windows.Forms.CheckBox
    Friend WithEvents chkVentilazione As System.Windows.Forms.CheckBox
    Friend WithEvents chkCatasto As System.Windows.Forms.CheckBox
    Friend WithEvents chkTerreno As System.Windows.Forms.CheckBox
    Friend WithEvents chkRisultati As System.Windows.Forms.CheckBox
    Friend WithEvents chkPDC As System.Windows.Forms.CheckBox
    Friend WithEvents chkXML As System.Windows.Forms.CheckBox
    Friend WithEvents chkNorma As System.Windows.Forms.CheckBox
    Friend WithEvents chkIFC As System.Windows.Forms.CheckBox
    Friend WithEvents chkDXF As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerifica As System.Windows.Forms.CheckBox
    Friend WithEvents chkCENED As System.Windows.Forms.CheckBox
    Friend WithEvents chkCrash As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalcolo As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpianti As System.Windows.Forms.CheckBox
    Friend WithEvents chkStampa As System.Windows.Forms.CheckBox
    Friend WithEvents chkArchivio As System.Windows.Forms.CheckBox
    Friend WithEvents chkIG As System.Windows.Forms.CheckBox
    Friend WithEvents chkAltro As System.Windows.Forms.CheckBox
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents txt_CodiceCliente As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelLink As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelSuggerimenti As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAnnulla As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceInvio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LinkLabel12 As System.Windows.Forms.LinkLabel

End Class
