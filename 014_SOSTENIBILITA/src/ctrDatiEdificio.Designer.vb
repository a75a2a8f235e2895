<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiEdificio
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
        Me.cmbIntervento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbEdficio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.cmbCostruzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem21 = New DevComponents.Editors.ComboItem()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDestinazioneUso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem30 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ComboItem32 = New DevComponents.Editors.ComboItem()
        Me.ComboItem33 = New DevComponents.Editors.ComboItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.ComboItem37 = New DevComponents.Editors.ComboItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumUnita = New System.Windows.Forms.NumericUpDown()
        Me.txtVol = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSup = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnLucchettoSup = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnLucchettoVol = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbSerramenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem38 = New DevComponents.Editors.ComboItem()
        Me.ComboItem39 = New DevComponents.Editors.ComboItem()
        Me.ComboItem40 = New DevComponents.Editors.ComboItem()
        Me.ComboItem41 = New DevComponents.Editors.ComboItem()
        Me.ComboItem42 = New DevComponents.Editors.ComboItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem43 = New DevComponents.Editors.ComboItem()
        Me.ComboItem44 = New DevComponents.Editors.ComboItem()
        Me.ComboItem45 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbSchermature = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem52 = New DevComponents.Editors.ComboItem()
        Me.ComboItem46 = New DevComponents.Editors.ComboItem()
        Me.ComboItem47 = New DevComponents.Editors.ComboItem()
        Me.ComboItem48 = New DevComponents.Editors.ComboItem()
        Me.ComboItem49 = New DevComponents.Editors.ComboItem()
        Me.ComboItem50 = New DevComponents.Editors.ComboItem()
        Me.ComboItem51 = New DevComponents.Editors.ComboItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnAltriDati = New DevComponents.DotNetBar.ButtonX()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbLuci = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnCosti = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.txtACS = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem53 = New DevComponents.Editors.ComboItem()
        Me.ComboItem54 = New DevComponents.Editors.ComboItem()
        Me.ComboItem55 = New DevComponents.Editors.ComboItem()
        Me.ComboItem56 = New DevComponents.Editors.ComboItem()
        Me.ComboItem57 = New DevComponents.Editors.ComboItem()
        Me.ComboItem58 = New DevComponents.Editors.ComboItem()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PanelACSScelta = New System.Windows.Forms.Panel()
        Me.CtrDatiEdificio_AltriDati1 = New SOSTENIBILITA.ctrDatiEdificio_AltriDati()
        Me.PanelMain = New System.Windows.Forms.Panel()
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelACS.SuspendLayout()
        CType(Me.txtACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelACSScelta.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbIntervento
        '
        Me.cmbIntervento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIntervento.AutoItemHeight = False
        Me.cmbIntervento.DisplayMember = "Text"
        Me.cmbIntervento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervento.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbIntervento.FormattingEnabled = True
        Me.cmbIntervento.IntegralHeight = False
        Me.cmbIntervento.ItemHeight = 23
        Me.cmbIntervento.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbIntervento.Location = New System.Drawing.Point(23, 40)
        Me.cmbIntervento.Name = "cmbIntervento"
        Me.cmbIntervento.Size = New System.Drawing.Size(358, 29)
        Me.cmbIntervento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbIntervento.TabIndex = 0
        Me.cmbIntervento.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbIntervento.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIntervento.WatermarkText = "Come hai deciso di intervenire?"
        '
        'ComboItem1
        '
        Me.ComboItem1.BackColor = System.Drawing.Color.White
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboItem1.Text = "Nuova costruzione"
        Me.ComboItem1.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem2
        '
        Me.ComboItem2.BackColor = System.Drawing.Color.White
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboItem2.Text = "Ristrutturazione"
        Me.ComboItem2.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(23, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Intervento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(23, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Edificio"
        '
        'cmbEdficio
        '
        Me.cmbEdficio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEdficio.AutoItemHeight = False
        Me.cmbEdficio.DisplayMember = "Text"
        Me.cmbEdficio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEdficio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdficio.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbEdficio.ForeColor = System.Drawing.Color.Black
        Me.cmbEdficio.FormattingEnabled = True
        Me.cmbEdficio.ItemHeight = 23
        Me.cmbEdficio.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11})
        Me.cmbEdficio.Location = New System.Drawing.Point(23, 111)
        Me.cmbEdficio.Name = "cmbEdficio"
        Me.cmbEdficio.Size = New System.Drawing.Size(358, 29)
        Me.cmbEdficio.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbEdficio.TabIndex = 1
        Me.cmbEdficio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbEdficio.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbEdficio.WatermarkText = "Che tipo di edficio è?"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem4.Text = "Edificio isolato monofamiliare"
        Me.ComboItem4.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem5.Text = "Edificio isolato bifamiliare"
        Me.ComboItem5.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem6.Text = "Edificio isolato plurifamiliare"
        Me.ComboItem6.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem7
        '
        Me.ComboItem7.FontSize = 12.0!
        Me.ComboItem7.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem7.Text = "Edificio in linea"
        Me.ComboItem7.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem8.Text = "Edificio a schiera"
        Me.ComboItem8.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem9.Text = "Edificio a corte"
        Me.ComboItem9.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem10
        '
        Me.ComboItem10.FontSize = 12.0!
        Me.ComboItem10.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem10.Text = "Edificio a torre"
        Me.ComboItem10.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboItem11
        '
        Me.ComboItem11.FontSize = 12.0!
        Me.ComboItem11.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem11.Text = "Edificio a blocco"
        Me.ComboItem11.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'cmbCostruzione
        '
        Me.cmbCostruzione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCostruzione.AutoItemHeight = False
        Me.cmbCostruzione.DisplayMember = "Text"
        Me.cmbCostruzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCostruzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCostruzione.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCostruzione.ForeColor = System.Drawing.Color.Black
        Me.cmbCostruzione.FormattingEnabled = True
        Me.cmbCostruzione.ItemHeight = 23
        Me.cmbCostruzione.Items.AddRange(New Object() {Me.ComboItem12, Me.ComboItem13, Me.ComboItem14, Me.ComboItem15, Me.ComboItem16, Me.ComboItem17, Me.ComboItem18, Me.ComboItem19, Me.ComboItem20, Me.ComboItem21, Me.ComboItem22, Me.ComboItem23, Me.ComboItem24, Me.ComboItem25, Me.ComboItem26})
        Me.cmbCostruzione.Location = New System.Drawing.Point(23, 179)
        Me.cmbCostruzione.Name = "cmbCostruzione"
        Me.cmbCostruzione.Size = New System.Drawing.Size(358, 29)
        Me.cmbCostruzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCostruzione.TabIndex = 2
        Me.cmbCostruzione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbCostruzione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCostruzione.WatermarkText = "Qual è la tipologia costruttiva dell'edificio?"
        '
        'ComboItem12
        '
        Me.ComboItem12.FontSize = 12.0!
        Me.ComboItem12.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem12.Text = "Struttura in muratura portante"
        '
        'ComboItem13
        '
        Me.ComboItem13.FontSize = 12.0!
        Me.ComboItem13.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem13.Text = "Struttura in c.a. (con chiusure in laterizi)"
        '
        'ComboItem14
        '
        Me.ComboItem14.FontSize = 12.0!
        Me.ComboItem14.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem14.Text = "Struttura in c.a. (con chiusure continue in vetro)"
        '
        'ComboItem15
        '
        Me.ComboItem15.FontSize = 12.0!
        Me.ComboItem15.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem15.Text = "Struttura in c.a. (con chiusure in pannelli prefabbricati)"
        '
        'ComboItem16
        '
        Me.ComboItem16.FontSize = 12.0!
        Me.ComboItem16.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem16.Text = "Struttura in acciaio (con chiusure in muratura)"
        '
        'ComboItem17
        '
        Me.ComboItem17.FontSize = 12.0!
        Me.ComboItem17.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem17.Text = "Struttura in acciaio (con facciate continue in vetro)"
        '
        'ComboItem18
        '
        Me.ComboItem18.FontSize = 12.0!
        Me.ComboItem18.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem18.Text = "Struttura in acciaio (con chiusure in pannelli prefabbricati)"
        '
        'ComboItem19
        '
        Me.ComboItem19.FontSize = 12.0!
        Me.ComboItem19.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem19.Text = "Struttura in legno"
        '
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem20.Text = "Struttura prefabbricata in c.a."
        '
        'ComboItem21
        '
        Me.ComboItem21.FontSize = 12.0!
        Me.ComboItem21.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem21.Text = "Struttura mista (c.a. e laterizi)"
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem22.Text = "Struttura mista (c.a. e acciaio)"
        '
        'ComboItem23
        '
        Me.ComboItem23.FontSize = 12.0!
        Me.ComboItem23.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem23.Text = "Struttura mista (acciaio e muratura)"
        '
        'ComboItem24
        '
        Me.ComboItem24.FontSize = 12.0!
        Me.ComboItem24.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem24.Text = "Struttura mista (muratura e legno)"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem25.Text = "Struttura mista (altro)"
        '
        'ComboItem26
        '
        Me.ComboItem26.FontSize = 12.0!
        Me.ComboItem26.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem26.Text = "Altro"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(23, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Costruzione"
        '
        'cmbDestinazioneUso
        '
        Me.cmbDestinazioneUso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDestinazioneUso.AutoItemHeight = False
        Me.cmbDestinazioneUso.DisplayMember = "Text"
        Me.cmbDestinazioneUso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDestinazioneUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinazioneUso.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbDestinazioneUso.ForeColor = System.Drawing.Color.Black
        Me.cmbDestinazioneUso.FormattingEnabled = True
        Me.cmbDestinazioneUso.ItemHeight = 23
        Me.cmbDestinazioneUso.Items.AddRange(New Object() {Me.ComboItem27, Me.ComboItem28, Me.ComboItem29, Me.ComboItem30, Me.ComboItem31, Me.ComboItem32, Me.ComboItem33})
        Me.cmbDestinazioneUso.Location = New System.Drawing.Point(23, 248)
        Me.cmbDestinazioneUso.Name = "cmbDestinazioneUso"
        Me.cmbDestinazioneUso.Size = New System.Drawing.Size(358, 29)
        Me.cmbDestinazioneUso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbDestinazioneUso.TabIndex = 3
        Me.cmbDestinazioneUso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbDestinazioneUso.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbDestinazioneUso.WatermarkText = "Come viene usato l'edificio?"
        '
        'ComboItem27
        '
        Me.ComboItem27.FontSize = 12.0!
        Me.ComboItem27.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem27.Text = "Villetta "
        '
        'ComboItem28
        '
        Me.ComboItem28.FontSize = 12.0!
        Me.ComboItem28.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem28.Text = "Condominio"
        '
        'ComboItem29
        '
        Me.ComboItem29.FontSize = 12.0!
        Me.ComboItem29.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem29.Text = "Ufficio"
        '
        'ComboItem30
        '
        Me.ComboItem30.FontSize = 12.0!
        Me.ComboItem30.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem30.Text = "Scuola"
        '
        'ComboItem31
        '
        Me.ComboItem31.FontSize = 12.0!
        Me.ComboItem31.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem31.Text = "Ospedale"
        '
        'ComboItem32
        '
        Me.ComboItem32.FontSize = 12.0!
        Me.ComboItem32.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem32.Text = "Attività commerciali"
        '
        'ComboItem33
        '
        Me.ComboItem33.FontSize = 12.0!
        Me.ComboItem33.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem33.Text = "Attività sportive"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(23, 231)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Uso"
        '
        'cmbIsolamento
        '
        Me.cmbIsolamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIsolamento.AutoItemHeight = False
        Me.cmbIsolamento.DisplayMember = "Text"
        Me.cmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolamento.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamento.FormattingEnabled = True
        Me.cmbIsolamento.ItemHeight = 23
        Me.cmbIsolamento.Items.AddRange(New Object() {Me.ComboItem34, Me.ComboItem35, Me.ComboItem36, Me.ComboItem37})
        Me.cmbIsolamento.Location = New System.Drawing.Point(23, 37)
        Me.cmbIsolamento.Name = "cmbIsolamento"
        Me.cmbIsolamento.Size = New System.Drawing.Size(358, 29)
        Me.cmbIsolamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbIsolamento.TabIndex = 4
        Me.cmbIsolamento.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbIsolamento.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbIsolamento.WatermarkText = "Quanto è isolato termicamente?"
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem34.Text = "Scarso"
        '
        'ComboItem35
        '
        Me.ComboItem35.FontSize = 12.0!
        Me.ComboItem35.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem35.Text = "Medio"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem36.Text = "Discreto "
        '
        'ComboItem37
        '
        Me.ComboItem37.FontSize = 12.0!
        Me.ComboItem37.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem37.Text = "Ottimo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(23, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Isolamento"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(23, 369)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Unità"
        '
        'txtNumUnita
        '
        Me.txtNumUnita.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNumUnita.Location = New System.Drawing.Point(23, 385)
        Me.txtNumUnita.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtNumUnita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumUnita.Name = "txtNumUnita"
        Me.txtNumUnita.Size = New System.Drawing.Size(80, 29)
        Me.txtNumUnita.TabIndex = 9
        Me.txtNumUnita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumUnita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtVol
        '
        Me.txtVol.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVol.Border.Class = "TextBoxBorder"
        Me.txtVol.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVol.DisabledBackColor = System.Drawing.Color.White
        Me.txtVol.Enabled = False
        Me.txtVol.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVol.ForeColor = System.Drawing.Color.Black
        Me.txtVol.Location = New System.Drawing.Point(25, 545)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.PreventEnterBeep = True
        Me.txtVol.Size = New System.Drawing.Size(80, 29)
        Me.txtVol.TabIndex = 12
        Me.txtVol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVol.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(25, 468)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Superficie"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(155, 546)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Volume dell'edificio in m³"
        Me.Label8.Visible = False
        '
        'txtSup
        '
        Me.txtSup.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSup.Border.Class = "TextBoxBorder"
        Me.txtSup.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSup.DisabledBackColor = System.Drawing.Color.White
        Me.txtSup.Enabled = False
        Me.txtSup.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtSup.ForeColor = System.Drawing.Color.Black
        Me.txtSup.Location = New System.Drawing.Point(25, 486)
        Me.txtSup.Name = "txtSup"
        Me.txtSup.PreventEnterBeep = True
        Me.txtSup.Size = New System.Drawing.Size(80, 29)
        Me.txtSup.TabIndex = 11
        Me.txtSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSup.Visible = False
        '
        'btnLucchettoSup
        '
        '
        '
        '
        Me.btnLucchettoSup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnLucchettoSup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLucchettoSup.Location = New System.Drawing.Point(108, 489)
        Me.btnLucchettoSup.Name = "btnLucchettoSup"
        Me.btnLucchettoSup.Size = New System.Drawing.Size(28, 23)
        Me.btnLucchettoSup.Symbol = "59544"
        Me.btnLucchettoSup.SymbolColor = System.Drawing.Color.White
        Me.btnLucchettoSup.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnLucchettoSup.TabIndex = 8
        Me.btnLucchettoSup.Text = "SymbolBox1"
        Me.btnLucchettoSup.Visible = False
        '
        'btnLucchettoVol
        '
        '
        '
        '
        Me.btnLucchettoVol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnLucchettoVol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLucchettoVol.Location = New System.Drawing.Point(108, 548)
        Me.btnLucchettoVol.Name = "btnLucchettoVol"
        Me.btnLucchettoVol.Size = New System.Drawing.Size(28, 23)
        Me.btnLucchettoVol.Symbol = "59544"
        Me.btnLucchettoVol.SymbolColor = System.Drawing.Color.White
        Me.btnLucchettoVol.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnLucchettoVol.TabIndex = 10
        Me.btnLucchettoVol.Text = "SymbolBox1"
        Me.btnLucchettoVol.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(156, 494)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Superficie disperdente in m²"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(156, 393)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(143, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Numero di unità immobiliari"
        '
        'cmbSerramenti
        '
        Me.cmbSerramenti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSerramenti.AutoItemHeight = False
        Me.cmbSerramenti.DisplayMember = "Text"
        Me.cmbSerramenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerramenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerramenti.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSerramenti.ForeColor = System.Drawing.Color.Black
        Me.cmbSerramenti.FormattingEnabled = True
        Me.cmbSerramenti.ItemHeight = 23
        Me.cmbSerramenti.Items.AddRange(New Object() {Me.ComboItem38, Me.ComboItem39, Me.ComboItem40, Me.ComboItem41, Me.ComboItem42})
        Me.cmbSerramenti.Location = New System.Drawing.Point(23, 173)
        Me.cmbSerramenti.Name = "cmbSerramenti"
        Me.cmbSerramenti.Size = New System.Drawing.Size(358, 29)
        Me.cmbSerramenti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbSerramenti.TabIndex = 6
        Me.cmbSerramenti.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbSerramenti.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSerramenti.WatermarkText = "Che tipo di vetro hanno i serramenti?"
        '
        'ComboItem38
        '
        Me.ComboItem38.FontSize = 12.0!
        Me.ComboItem38.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem38.Text = "Vetro singolo"
        '
        'ComboItem39
        '
        Me.ComboItem39.FontSize = 12.0!
        Me.ComboItem39.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem39.Text = "Doppio vetro"
        '
        'ComboItem40
        '
        Me.ComboItem40.FontSize = 12.0!
        Me.ComboItem40.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem40.Text = "Doppio vetro BE"
        '
        'ComboItem41
        '
        Me.ComboItem41.FontSize = 12.0!
        Me.ComboItem41.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem41.Text = "Triplo vetro"
        '
        'ComboItem42
        '
        Me.ComboItem42.FontSize = 12.0!
        Me.ComboItem42.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem42.Text = "Triplo vetro BE"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(23, 156)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Serramenti"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(25, 529)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Volume"
        Me.Label12.Visible = False
        '
        'cmbColore
        '
        Me.cmbColore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbColore.AutoItemHeight = False
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.ItemHeight = 23
        Me.cmbColore.Items.AddRange(New Object() {Me.ComboItem43, Me.ComboItem44, Me.ComboItem45})
        Me.cmbColore.Location = New System.Drawing.Point(23, 103)
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Size = New System.Drawing.Size(358, 29)
        Me.cmbColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbColore.TabIndex = 5
        Me.cmbColore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbColore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbColore.WatermarkText = "Qual è il colore prevalente?"
        '
        'ComboItem43
        '
        Me.ComboItem43.FontSize = 12.0!
        Me.ComboItem43.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem43.Text = "Chiaro"
        '
        'ComboItem44
        '
        Me.ComboItem44.FontSize = 12.0!
        Me.ComboItem44.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem44.Text = "Medio"
        '
        'ComboItem45
        '
        Me.ComboItem45.FontSize = 12.0!
        Me.ComboItem45.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem45.Text = "Scuro"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(23, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Colore"
        '
        'cmbSchermature
        '
        Me.cmbSchermature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSchermature.AutoItemHeight = False
        Me.cmbSchermature.DisplayMember = "Text"
        Me.cmbSchermature.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchermature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchermature.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSchermature.ForeColor = System.Drawing.Color.Black
        Me.cmbSchermature.FormattingEnabled = True
        Me.cmbSchermature.ItemHeight = 23
        Me.cmbSchermature.Items.AddRange(New Object() {Me.ComboItem52, Me.ComboItem46, Me.ComboItem47, Me.ComboItem48, Me.ComboItem49, Me.ComboItem50, Me.ComboItem51})
        Me.cmbSchermature.Location = New System.Drawing.Point(23, 236)
        Me.cmbSchermature.Name = "cmbSchermature"
        Me.cmbSchermature.Size = New System.Drawing.Size(358, 29)
        Me.cmbSchermature.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbSchermature.TabIndex = 7
        Me.cmbSchermature.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbSchermature.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbSchermature.WatermarkText = "Come sono schermati i serramenti?"
        '
        'ComboItem52
        '
        Me.ComboItem52.FontSize = 12.0!
        Me.ComboItem52.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem52.Text = "Nessuna schermatura"
        '
        'ComboItem46
        '
        Me.ComboItem46.FontSize = 12.0!
        Me.ComboItem46.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem46.Text = "Persiane"
        '
        'ComboItem47
        '
        Me.ComboItem47.FontSize = 12.0!
        Me.ComboItem47.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem47.Text = "Tapparelle"
        '
        'ComboItem48
        '
        Me.ComboItem48.FontSize = 12.0!
        Me.ComboItem48.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem48.Text = "Frangisole"
        '
        'ComboItem49
        '
        Me.ComboItem49.FontSize = 12.0!
        Me.ComboItem49.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem49.Text = "Tende veneziane"
        '
        'ComboItem50
        '
        Me.ComboItem50.FontSize = 12.0!
        Me.ComboItem50.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem50.Text = "Tende avvolgibili"
        '
        'ComboItem51
        '
        Me.ComboItem51.FontSize = 12.0!
        Me.ComboItem51.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem51.Text = "Tende interne"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(23, 219)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Schermature"
        '
        'btnAltriDati
        '
        Me.btnAltriDati.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltriDati.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAltriDati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAltriDati.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAltriDati.Location = New System.Drawing.Point(23, 434)
        Me.btnAltriDati.Name = "btnAltriDati"
        Me.btnAltriDati.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnAltriDati.Size = New System.Drawing.Size(82, 29)
        Me.btnAltriDati.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnAltriDati.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAltriDati.TabIndex = 10
        Me.btnAltriDati.Text = "Opzioni"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(23, 285)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Illuminazione"
        '
        'cmbLuci
        '
        Me.cmbLuci.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbLuci.AutoItemHeight = False
        Me.cmbLuci.DisplayMember = "Text"
        Me.cmbLuci.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLuci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLuci.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbLuci.ForeColor = System.Drawing.Color.Black
        Me.cmbLuci.FormattingEnabled = True
        Me.cmbLuci.IntegralHeight = False
        Me.cmbLuci.ItemHeight = 23
        Me.cmbLuci.Location = New System.Drawing.Point(23, 301)
        Me.cmbLuci.MaxDropDownItems = 9
        Me.cmbLuci.Name = "cmbLuci"
        Me.cmbLuci.Size = New System.Drawing.Size(358, 29)
        Me.cmbLuci.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbLuci.TabIndex = 8
        Me.cmbLuci.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbLuci.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbLuci.WatermarkText = "Com'è illuminato?"
        '
        'btnCosti
        '
        Me.btnCosti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCosti.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnCosti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCosti.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnCosti.Location = New System.Drawing.Point(128, 434)
        Me.btnCosti.Name = "btnCosti"
        Me.btnCosti.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnCosti.Size = New System.Drawing.Size(82, 29)
        Me.btnCosti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCosti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnCosti.TabIndex = 25
        Me.btnCosti.Text = "Costi"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.cmbDestinazioneUso)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmbCostruzione)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbEdficio)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbIntervento)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(406, 280)
        Me.Panel1.TabIndex = 26
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.cmbLuci)
        Me.Panel2.Controls.Add(Me.btnCosti)
        Me.Panel2.Controls.Add(Me.btnAltriDati)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.cmbSchermature)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.cmbColore)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.cmbSerramenti)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.btnLucchettoVol)
        Me.Panel2.Controls.Add(Me.btnLucchettoSup)
        Me.Panel2.Controls.Add(Me.txtSup)
        Me.Panel2.Controls.Add(Me.txtVol)
        Me.Panel2.Controls.Add(Me.txtNumUnita)
        Me.Panel2.Controls.Add(Me.cmbIsolamento)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 417)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(406, 577)
        Me.Panel2.TabIndex = 27
        '
        'PanelACS
        '
        Me.PanelACS.AutoSize = True
        Me.PanelACS.Controls.Add(Me.txtACS)
        Me.PanelACS.Controls.Add(Me.Label17)
        Me.PanelACS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelACS.Location = New System.Drawing.Point(0, 350)
        Me.PanelACS.Name = "PanelACS"
        Me.PanelACS.Size = New System.Drawing.Size(406, 67)
        Me.PanelACS.TabIndex = 28
        Me.PanelACS.Visible = False
        '
        'txtACS
        '
        Me.txtACS.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtACS.Location = New System.Drawing.Point(23, 35)
        Me.txtACS.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtACS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtACS.Name = "txtACS"
        Me.txtACS.Size = New System.Drawing.Size(80, 29)
        Me.txtACS.TabIndex = 13
        Me.txtACS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtACS.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(23, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(35, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Unità"
        '
        'cmbACS
        '
        Me.cmbACS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbACS.AutoItemHeight = False
        Me.cmbACS.DisplayMember = "Text"
        Me.cmbACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACS.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbACS.ForeColor = System.Drawing.Color.Black
        Me.cmbACS.FormattingEnabled = True
        Me.cmbACS.ItemHeight = 23
        Me.cmbACS.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem53, Me.ComboItem54, Me.ComboItem55, Me.ComboItem56, Me.ComboItem57, Me.ComboItem58})
        Me.cmbACS.Location = New System.Drawing.Point(23, 38)
        Me.cmbACS.Name = "cmbACS"
        Me.cmbACS.Size = New System.Drawing.Size(358, 29)
        Me.cmbACS.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbACS.TabIndex = 11
        Me.cmbACS.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbACS.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbACS.WatermarkText = "Come viene usato l'edificio?"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem3.Text = "Villetta "
        '
        'ComboItem53
        '
        Me.ComboItem53.FontSize = 12.0!
        Me.ComboItem53.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem53.Text = "Condominio"
        '
        'ComboItem54
        '
        Me.ComboItem54.FontSize = 12.0!
        Me.ComboItem54.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem54.Text = "Ufficio"
        '
        'ComboItem55
        '
        Me.ComboItem55.FontSize = 12.0!
        Me.ComboItem55.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem55.Text = "Scuola"
        '
        'ComboItem56
        '
        Me.ComboItem56.FontSize = 12.0!
        Me.ComboItem56.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem56.Text = "Ospedale"
        '
        'ComboItem57
        '
        Me.ComboItem57.FontSize = 12.0!
        Me.ComboItem57.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem57.Text = "Attività commerciali"
        '
        'ComboItem58
        '
        Me.ComboItem58.FontSize = 12.0!
        Me.ComboItem58.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem58.Text = "Attività sportive"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(23, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Uso"
        '
        'PanelACSScelta
        '
        Me.PanelACSScelta.AutoSize = True
        Me.PanelACSScelta.Controls.Add(Me.Label16)
        Me.PanelACSScelta.Controls.Add(Me.cmbACS)
        Me.PanelACSScelta.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelACSScelta.Location = New System.Drawing.Point(0, 280)
        Me.PanelACSScelta.Name = "PanelACSScelta"
        Me.PanelACSScelta.Size = New System.Drawing.Size(406, 70)
        Me.PanelACSScelta.TabIndex = 29
        Me.PanelACSScelta.Visible = False
        '
        'CtrDatiEdificio_AltriDati1
        '
        Me.CtrDatiEdificio_AltriDati1.AutoScroll = True
        Me.CtrDatiEdificio_AltriDati1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrDatiEdificio_AltriDati1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrDatiEdificio_AltriDati1.Location = New System.Drawing.Point(215, 598)
        Me.CtrDatiEdificio_AltriDati1.Name = "CtrDatiEdificio_AltriDati1"
        Me.CtrDatiEdificio_AltriDati1.Size = New System.Drawing.Size(184, 50)
        Me.CtrDatiEdificio_AltriDati1.TabIndex = 24
        Me.CtrDatiEdificio_AltriDati1.Visible = False
        '
        'PanelMain
        '
        Me.PanelMain.AutoSize = True
        Me.PanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelMain.Controls.Add(Me.Panel2)
        Me.PanelMain.Controls.Add(Me.PanelACS)
        Me.PanelMain.Controls.Add(Me.PanelACSScelta)
        Me.PanelMain.Controls.Add(Me.Panel1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(406, 994)
        Me.PanelMain.TabIndex = 30
        '
        'ctrDatiEdificio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.CtrDatiEdificio_AltriDati1)
        Me.Controls.Add(Me.PanelMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiEdificio"
        Me.Size = New System.Drawing.Size(406, 861)
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelACS.ResumeLayout(False)
        Me.PanelACS.PerformLayout()
        CType(Me.txtACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelACSScelta.ResumeLayout(False)
        Me.PanelACSScelta.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbIntervento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbEdficio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbCostruzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem21 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbDestinazioneUso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem30 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem32 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem33 As DevComponents.Editors.ComboItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbIsolamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem37 As DevComponents.Editors.ComboItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNumUnita As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtVol As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSup As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnLucchettoSup As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnLucchettoVol As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbSerramenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem39 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem40 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem41 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem42 As DevComponents.Editors.ComboItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem43 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem44 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem45 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbSchermature As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem46 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem47 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem48 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem49 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem50 As DevComponents.Editors.ComboItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboItem51 As DevComponents.Editors.ComboItem
    Friend WithEvents btnAltriDati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrDatiEdificio_AltriDati1 As SOSTENIBILITA.ctrDatiEdificio_AltriDati
    Friend WithEvents ComboItem52 As DevComponents.Editors.ComboItem
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbLuci As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnCosti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelACS As System.Windows.Forms.Panel
    Friend WithEvents txtACS As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem53 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem54 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem55 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem56 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem57 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem58 As DevComponents.Editors.ComboItem
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PanelACSScelta As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel

End Class
