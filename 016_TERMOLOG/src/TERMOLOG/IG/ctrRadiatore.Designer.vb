Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRadiatore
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRadiatore))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelRadiatore = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbProtezione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.cmbVerniciatura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.cmbTubi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.txtLMax = New System.Windows.Forms.TextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.chkAltezza = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.numModuli = New System.Windows.Forms.NumericUpDown()
        Me.numMaggiorazione = New System.Windows.Forms.NumericUpDown()
        Me.numPercCaricoRadiatore = New System.Windows.Forms.NumericUpDown()
        Me.cmbLocaliRadiatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbDetentori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbValvole = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPass = New System.Windows.Forms.NumericUpDown()
        Me.chkImponiPasso = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmbTipoRadiatoreDim = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCoeffDim = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelImponiPasso = New System.Windows.Forms.Panel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelContab = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pctTipologia = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.PanelRadiatore.SuspendLayout()
        CType(Me.numModuli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaggiorazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercCaricoRadiatore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        CType(Me.txtPass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelImponiPasso.SuspendLayout()
        Me.PanelContab.SuspendLayout()
        CType(Me.pctTipologia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(7, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 19)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Codice"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.Location = New System.Drawing.Point(89, 43)
        Me.txtCodice.MaxLength = 0
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.txtCodice.Size = New System.Drawing.Size(91, 25)
        Me.txtCodice.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCodice, "codice del radiatore (non modificabile)")
        '
        'cmbElementoArchivio
        '
        Me.cmbElementoArchivio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.ItemHeight = 19
        Me.cmbElementoArchivio.Location = New System.Drawing.Point(7, 10)
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        Me.cmbElementoArchivio.Size = New System.Drawing.Size(273, 25)
        Me.cmbElementoArchivio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbElementoArchivio, "elemento di archivio")
        Me.cmbElementoArchivio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbElementoArchivio.WatermarkText = "seleziona un radiatore dall'archivio"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(7, 79)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(78, 19)
        Me.Label59.TabIndex = 77
        Me.Label59.Text = "Descrizione"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(89, 77)
        Me.txtDescrizione.MaxLength = 0
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(191, 25)
        Me.txtDescrizione.TabIndex = 3
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "descrizione facoltativa"
        '
        'PanelRadiatore
        '
        Me.PanelRadiatore.AutoSize = True
        Me.PanelRadiatore.Controls.Add(Me.Label6)
        Me.PanelRadiatore.Controls.Add(Me.Label5)
        Me.PanelRadiatore.Controls.Add(Me.Label4)
        Me.PanelRadiatore.Controls.Add(Me.cmbProtezione)
        Me.PanelRadiatore.Controls.Add(Me.cmbVerniciatura)
        Me.PanelRadiatore.Controls.Add(Me.cmbTubi)
        Me.PanelRadiatore.Controls.Add(Me.Button2)
        Me.PanelRadiatore.Controls.Add(Me.Button1)
        Me.PanelRadiatore.Controls.Add(Me.CheckBox9)
        Me.PanelRadiatore.Controls.Add(Me.txtLMax)
        Me.PanelRadiatore.Controls.Add(Me.CheckBox8)
        Me.PanelRadiatore.Controls.Add(Me.chkAltezza)
        Me.PanelRadiatore.Controls.Add(Me.CheckBox7)
        Me.PanelRadiatore.Controls.Add(Me.Label63)
        Me.PanelRadiatore.Controls.Add(Me.Label18)
        Me.PanelRadiatore.Controls.Add(Me.Label62)
        Me.PanelRadiatore.Controls.Add(Me.Label17)
        Me.PanelRadiatore.Controls.Add(Me.numModuli)
        Me.PanelRadiatore.Controls.Add(Me.numMaggiorazione)
        Me.PanelRadiatore.Controls.Add(Me.numPercCaricoRadiatore)
        Me.PanelRadiatore.Controls.Add(Me.cmbLocaliRadiatore)
        Me.PanelRadiatore.Controls.Add(Me.Label16)
        Me.PanelRadiatore.Controls.Add(Me.Label13)
        Me.PanelRadiatore.Controls.Add(Me.cmbDetentori)
        Me.PanelRadiatore.Controls.Add(Me.cmbValvole)
        Me.PanelRadiatore.Controls.Add(Me.Label1)
        Me.PanelRadiatore.Controls.Add(Me.Label3)
        Me.PanelRadiatore.Controls.Add(Me.Label14)
        Me.PanelRadiatore.Controls.Add(Me.Label2)
        Me.PanelRadiatore.Controls.Add(Me.txtCodice)
        Me.PanelRadiatore.Controls.Add(Me.cmbElementoArchivio)
        Me.PanelRadiatore.Controls.Add(Me.Label59)
        Me.PanelRadiatore.Controls.Add(Me.txtDescrizione)
        Me.PanelRadiatore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRadiatore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelRadiatore.Location = New System.Drawing.Point(0, 24)
        Me.PanelRadiatore.Name = "PanelRadiatore"
        Me.PanelRadiatore.Size = New System.Drawing.Size(310, 498)
        Me.PanelRadiatore.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(7, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 19)
        Me.Label6.TabIndex = 95
        Me.Label6.Text = "Altezza"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(7, 279)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 19)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "Protezione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(7, 246)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 19)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "Vernice"
        '
        'cmbProtezione
        '
        Me.cmbProtezione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProtezione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProtezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtezione.DropDownWidth = 350
        Me.cmbProtezione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbProtezione.ForeColor = System.Drawing.Color.Black
        Me.cmbProtezione.FormattingEnabled = True
        Me.cmbProtezione.ItemHeight = 19
        Me.cmbProtezione.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11, Me.ComboItem12})
        Me.cmbProtezione.Location = New System.Drawing.Point(89, 276)
        Me.cmbProtezione.Name = "cmbProtezione"
        Me.cmbProtezione.Size = New System.Drawing.Size(191, 25)
        Me.cmbProtezione.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbProtezione, "Posizione del radiatore")
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Nessuna"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Mensola"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "Nicchia"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "Carter aperto"
        '
        'ComboItem12
        '
        Me.ComboItem12.Text = "Lamiera forata"
        '
        'cmbVerniciatura
        '
        Me.cmbVerniciatura.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerniciatura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerniciatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerniciatura.DropDownWidth = 350
        Me.cmbVerniciatura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbVerniciatura.ForeColor = System.Drawing.Color.Black
        Me.cmbVerniciatura.FormattingEnabled = True
        Me.cmbVerniciatura.ItemHeight = 19
        Me.cmbVerniciatura.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem4, Me.ComboItem5})
        Me.cmbVerniciatura.Location = New System.Drawing.Point(89, 243)
        Me.cmbVerniciatura.Name = "cmbVerniciatura"
        Me.cmbVerniciatura.Size = New System.Drawing.Size(191, 25)
        Me.cmbVerniciatura.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbVerniciatura, "Verniciatura del radiatore")
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Non specificata"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Vernice ad olio"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Vernice in alluminio o bronzo"
        '
        'cmbTubi
        '
        Me.cmbTubi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTubi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTubi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTubi.DropDownWidth = 350
        Me.cmbTubi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTubi.ForeColor = System.Drawing.Color.Black
        Me.cmbTubi.FormattingEnabled = True
        Me.cmbTubi.ItemHeight = 19
        Me.cmbTubi.Items.AddRange(New Object() {Me.ComboItem6, Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTubi.Location = New System.Drawing.Point(89, 209)
        Me.cmbTubi.Name = "cmbTubi"
        Me.cmbTubi.Size = New System.Drawing.Size(191, 25)
        Me.cmbTubi.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbTubi, "Posizione degli attacchi")
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Non specificato"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Ingresso alto, uscita bassa"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Ingresso e uscita in basso, stesso lato"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Ingresso e uscita in basso, opposti"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(286, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(21, 21)
        Me.Button2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button2, "Visualizza l'elenco dei locali")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(286, 115)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(21, 21)
        Me.Button1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button1, "Visualizza l'elenco dei locali")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CheckBox9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox9.Location = New System.Drawing.Point(9, 443)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(159, 23)
        Me.CheckBox9.TabIndex = 13
        Me.CheckBox9.Text = "Avvisa se moduli > di"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Attiva il controllo del numero di moduli massimo")
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'txtLMax
        '
        Me.txtLMax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLMax.Location = New System.Drawing.Point(174, 408)
        Me.txtLMax.Name = "txtLMax"
        Me.txtLMax.Size = New System.Drawing.Size(53, 25)
        Me.txtLMax.TabIndex = 12
        Me.txtLMax.Text = "0"
        Me.txtLMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLMax, "Larghezza massima oltre la quale il programma genera un avviso")
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CheckBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox8.Location = New System.Drawing.Point(9, 410)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(151, 23)
        Me.CheckBox8.TabIndex = 11
        Me.CheckBox8.Text = "Avvisa se largh. > di"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Attiva il controllo delle dimensioni del radiatore")
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'chkAltezza
        '
        Me.chkAltezza.AutoSize = True
        Me.chkAltezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAltezza.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAltezza.Location = New System.Drawing.Point(89, 309)
        Me.chkAltezza.Name = "chkAltezza"
        Me.chkAltezza.Size = New System.Drawing.Size(150, 23)
        Me.chkAltezza.TabIndex = 15
        Me.chkAltezza.Text = "Correggi per altezza"
        Me.ToolTip1.SetToolTip(Me.chkAltezza, "Attiva/disattiva la correzione del rendimento per altezza")
        Me.chkAltezza.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CheckBox7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckBox7.Location = New System.Drawing.Point(9, 472)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(174, 23)
        Me.CheckBox7.TabIndex = 15
        Me.CheckBox7.Text = "Disegna ingombro reale"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Disegna il radiatore con la sua lunghezza reale")
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(7, 180)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(59, 19)
        Me.Label63.TabIndex = 93
        Me.Label63.Text = "% magg"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(7, 149)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(59, 19)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "% carico"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(147, 180)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(20, 19)
        Me.Label62.TabIndex = 91
        Me.Label62.Text = "%"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(147, 150)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 19)
        Me.Label17.TabIndex = 90
        Me.Label17.Text = "%"
        '
        'numModuli
        '
        Me.numModuli.Location = New System.Drawing.Point(174, 441)
        Me.numModuli.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numModuli.Name = "numModuli"
        Me.numModuli.Size = New System.Drawing.Size(52, 25)
        Me.numModuli.TabIndex = 14
        Me.numModuli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numModuli.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numMaggiorazione
        '
        Me.numMaggiorazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.numMaggiorazione.Location = New System.Drawing.Point(89, 177)
        Me.numMaggiorazione.Name = "numMaggiorazione"
        Me.numMaggiorazione.Size = New System.Drawing.Size(52, 25)
        Me.numMaggiorazione.TabIndex = 7
        Me.numMaggiorazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.numMaggiorazione, "Magiorazione percentuale della potenza richiesta")
        '
        'numPercCaricoRadiatore
        '
        Me.numPercCaricoRadiatore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.numPercCaricoRadiatore.Location = New System.Drawing.Point(89, 146)
        Me.numPercCaricoRadiatore.Name = "numPercCaricoRadiatore"
        Me.numPercCaricoRadiatore.Size = New System.Drawing.Size(52, 25)
        Me.numPercCaricoRadiatore.TabIndex = 6
        Me.numPercCaricoRadiatore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.numPercCaricoRadiatore, "Percentuale della potenza richiesta dal locale che il radiatore deve fornire")
        '
        'cmbLocaliRadiatore
        '
        Me.cmbLocaliRadiatore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbLocaliRadiatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocaliRadiatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocaliRadiatore.DropDownWidth = 350
        Me.cmbLocaliRadiatore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbLocaliRadiatore.ForeColor = System.Drawing.Color.Black
        Me.cmbLocaliRadiatore.FormattingEnabled = True
        Me.cmbLocaliRadiatore.ItemHeight = 19
        Me.cmbLocaliRadiatore.Location = New System.Drawing.Point(89, 113)
        Me.cmbLocaliRadiatore.Name = "cmbLocaliRadiatore"
        Me.cmbLocaliRadiatore.Size = New System.Drawing.Size(191, 25)
        Me.cmbLocaliRadiatore.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbLocaliRadiatore, "Locale in cui il radiatore si trova")
        Me.cmbLocaliRadiatore.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbLocaliRadiatore.WatermarkText = "seleziona un locale"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(7, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 19)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "Locale"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(7, 377)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 19)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "Detentore"
        '
        'cmbDetentori
        '
        Me.cmbDetentori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDetentori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDetentori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDetentori.DropDownWidth = 350
        Me.cmbDetentori.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDetentori.ForeColor = System.Drawing.Color.Black
        Me.cmbDetentori.FormattingEnabled = True
        Me.cmbDetentori.ItemHeight = 19
        Me.cmbDetentori.Location = New System.Drawing.Point(89, 374)
        Me.cmbDetentori.Name = "cmbDetentori"
        Me.cmbDetentori.Size = New System.Drawing.Size(191, 25)
        Me.cmbDetentori.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cmbDetentori, "Detentore del radiatore")
        Me.cmbDetentori.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbDetentori.WatermarkText = "seleziona un detentore"
        '
        'cmbValvole
        '
        Me.cmbValvole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbValvole.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbValvole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValvole.DropDownWidth = 350
        Me.cmbValvole.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbValvole.ForeColor = System.Drawing.Color.Black
        Me.cmbValvole.FormattingEnabled = True
        Me.cmbValvole.ItemHeight = 19
        Me.cmbValvole.Location = New System.Drawing.Point(89, 340)
        Me.cmbValvole.Name = "cmbValvole"
        Me.cmbValvole.Size = New System.Drawing.Size(191, 25)
        Me.cmbValvole.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmbValvole, "Valvola del radiatore")
        Me.cmbValvole.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbValvole.WatermarkText = "seleziona una valvola"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(233, 411)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 19)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "m"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(7, 212)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 19)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Attacchi"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(7, 343)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 19)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "Valvola"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(310, 24)
        Me.PanelTitolo.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(7, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(165, 19)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Proprietà del radiatore"
        '
        'txtPass
        '
        Me.txtPass.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPass.Location = New System.Drawing.Point(98, 6)
        Me.txtPass.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPass.Name = "txtPass"
        Me.txtPass.Size = New System.Drawing.Size(52, 25)
        Me.txtPass.TabIndex = 49
        Me.txtPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPass, "Numero di moduli del radiatore")
        Me.txtPass.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPass.Visible = False
        '
        'chkImponiPasso
        '
        Me.chkImponiPasso.AutoSize = True
        Me.chkImponiPasso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkImponiPasso.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkImponiPasso.Location = New System.Drawing.Point(9, 7)
        Me.chkImponiPasso.Name = "chkImponiPasso"
        Me.chkImponiPasso.Size = New System.Drawing.Size(89, 23)
        Me.chkImponiPasso.TabIndex = 48
        Me.chkImponiPasso.Text = "N° moduli"
        Me.ToolTip1.SetToolTip(Me.chkImponiPasso, "Impone il numero di moduli")
        Me.chkImponiPasso.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TextBox1.Location = New System.Drawing.Point(89, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(158, 25)
        Me.TextBox1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Codice opevlarix del radiatore")
        '
        'cmbTipoRadiatoreDim
        '
        Me.cmbTipoRadiatoreDim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoRadiatoreDim.DisplayMember = "Text"
        Me.cmbTipoRadiatoreDim.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoRadiatoreDim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoRadiatoreDim.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoRadiatoreDim.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoRadiatoreDim.FormattingEnabled = True
        Me.cmbTipoRadiatoreDim.ItemHeight = 19
        Me.cmbTipoRadiatoreDim.Location = New System.Drawing.Point(89, 39)
        Me.cmbTipoRadiatoreDim.Name = "cmbTipoRadiatoreDim"
        Me.cmbTipoRadiatoreDim.Size = New System.Drawing.Size(191, 25)
        Me.cmbTipoRadiatoreDim.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbTipoRadiatoreDim.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cmbTipoRadiatoreDim, "Tipologia del radiatore (prospetto D.1 UNI 10200:2018)")
        '
        'txtCoeffDim
        '
        Me.txtCoeffDim.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtCoeffDim.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoeffDim.IsReadonly = True
        Me.txtCoeffDim.Location = New System.Drawing.Point(89, 72)
        Me.txtCoeffDim.Name = "txtCoeffDim"
        Me.txtCoeffDim.ReadOnly = True
        Me.txtCoeffDim.Size = New System.Drawing.Size(50, 25)
        Me.txtCoeffDim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.StandardInternaevlarix
        Me.txtCoeffDim.TabIndex = 36
        Me.txtCoeffDim.TabStop = False
        Me.txtCoeffDim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoeffDim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Numerico
        Me.txtCoeffDim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtCoeffDim, "Coefficiente caratteristico del corpo scaldante")
        Me.txtCoeffDim.ValoreMaxValidazione = 0R
        Me.txtCoeffDim.ValoreMinValidazione = 0R
        Me.txtCoeffDim.Visible = False
        '
        'PanelImponiPasso
        '
        Me.PanelImponiPasso.AutoSize = True
        Me.PanelImponiPasso.Controls.Add(Me.txtPass)
        Me.PanelImponiPasso.Controls.Add(Me.chkImponiPasso)
        Me.PanelImponiPasso.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelImponiPasso.Location = New System.Drawing.Point(0, 522)
        Me.PanelImponiPasso.Name = "PanelImponiPasso"
        Me.PanelImponiPasso.Size = New System.Drawing.Size(310, 34)
        Me.PanelImponiPasso.TabIndex = 80
        '
        'BackgroundWorker1
        '
        '
        'PanelContab
        '
        Me.PanelContab.AutoSize = True
        Me.PanelContab.Controls.Add(Me.Label8)
        Me.PanelContab.Controls.Add(Me.pctTipologia)
        Me.PanelContab.Controls.Add(Me.txtCoeffDim)
        Me.PanelContab.Controls.Add(Me.Label7)
        Me.PanelContab.Controls.Add(Me.Label30)
        Me.PanelContab.Controls.Add(Me.Label31)
        Me.PanelContab.Controls.Add(Me.cmbTipoRadiatoreDim)
        Me.PanelContab.Controls.Add(Me.TextBox1)
        Me.PanelContab.Controls.Add(Me.Label38)
        Me.PanelContab.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelContab.Location = New System.Drawing.Point(0, 556)
        Me.PanelContab.Name = "PanelContab"
        Me.PanelContab.Size = New System.Drawing.Size(310, 187)
        Me.PanelContab.TabIndex = 81
        Me.PanelContab.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(7, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 19)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Tipo"
        '
        'pctTipologia
        '
        Me.pctTipologia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctTipologia.Location = New System.Drawing.Point(89, 72)
        Me.pctTipologia.Name = "pctTipologia"
        Me.pctTipologia.Size = New System.Drawing.Size(151, 112)
        Me.pctTipologia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctTipologia.TabIndex = 37
        Me.pctTipologia.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(7, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 19)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Coeff."
        Me.Label7.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label30.Location = New System.Drawing.Point(69, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(18, 19)
        Me.Label30.TabIndex = 35
        Me.Label30.Text = "C"
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label31.Location = New System.Drawing.Point(139, 76)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 19)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "W/m³"
        Me.Label31.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label38.Location = New System.Drawing.Point(7, 10)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(50, 19)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "Codice"
        '
        'ctrRadiatore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelContab)
        Me.Controls.Add(Me.PanelImponiPasso)
        Me.Controls.Add(Me.PanelRadiatore)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrRadiatore"
        Me.Size = New System.Drawing.Size(310, 790)
        Me.PanelRadiatore.ResumeLayout(False)
        Me.PanelRadiatore.PerformLayout()
        CType(Me.numModuli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaggiorazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercCaricoRadiatore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        CType(Me.txtPass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelImponiPasso.ResumeLayout(False)
        Me.PanelImponiPasso.PerformLayout()
        Me.PanelContab.ResumeLayout(False)
        Me.PanelContab.PerformLayout()
        CType(Me.pctTipologia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelRadiatore As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents txtLMax As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numModuli As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMaggiorazione As System.Windows.Forms.NumericUpDown
    Friend WithEvents numPercCaricoRadiatore As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbLocaliRadiatore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbDetentori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbValvole As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelImponiPasso As System.Windows.Forms.Panel
    Friend WithEvents chkImponiPasso As System.Windows.Forms.CheckBox
    Friend WithEvents txtPass As System.Windows.Forms.NumericUpDown
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmbTubi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbProtezione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbVerniciatura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAltezza As System.Windows.Forms.CheckBox
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelContab As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoRadiatoreDim As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCoeffDim As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pctTipologia As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
End Namespace
