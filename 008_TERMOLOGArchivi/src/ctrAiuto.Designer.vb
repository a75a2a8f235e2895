Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAiuto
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAiuto))
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelAiuto = New System.Windows.Forms.TableLayoutPanel()
        Me.btnEbook = New DevComponents.DotNetBar.ButtonX()
        Me.btnHelp_Manuale = New DevComponents.DotNetBar.ButtonX()
        Me.btnHelp_VideoTutorial = New DevComponents.DotNetBar.ButtonX()
        Me.btnHelp_TicketFile = New DevComponents.DotNetBar.ButtonX()
        Me.btnhelp_Affiancamento = New DevComponents.DotNetBar.ButtonX()
        Me.btnhelp_TicketRapido = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelVideo = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelBack = New System.Windows.Forms.Panel()
        Me.btnBack = New DevComponents.DotNetBar.ButtonX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanelAiuto.SuspendLayout()
        Me.TableLayoutPanelVideo.SuspendLayout()
        Me.PanelBack.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BackgroundWorker1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(78, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label1.Size = New System.Drawing.Size(304, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Apri un ticket rapido per assistenza tecnica"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(123, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label2.Size = New System.Drawing.Size(214, 31)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Guarda i video di TERMOLOG"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(94, 329)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label3.Size = New System.Drawing.Size(271, 31)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Attiva un affiancamento con My Tutor"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(110, 449)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label4.Size = New System.Drawing.Size(239, 31)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Invia un file all'Assistenza Tecnica"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(72, 569)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label5.Size = New System.Drawing.Size(316, 31)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Consulta FAQ e tutorial su questa schermata"
        '
        'TableLayoutPanelAiuto
        '
        Me.TableLayoutPanelAiuto.ColumnCount = 1
        Me.TableLayoutPanelAiuto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnEbook, 0, 12)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label5, 0, 11)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnHelp_Manuale, 0, 10)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label4, 0, 9)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnHelp_VideoTutorial, 0, 4)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnHelp_TicketFile, 0, 8)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label3, 0, 7)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label2, 0, 5)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnhelp_Affiancamento, 0, 6)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.btnhelp_TicketRapido, 0, 2)
        Me.TableLayoutPanelAiuto.Controls.Add(Me.Label6, 0, 13)
        Me.TableLayoutPanelAiuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelAiuto.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanelAiuto.Name = "TableLayoutPanelAiuto"
        Me.TableLayoutPanelAiuto.RowCount = 16
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelAiuto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelAiuto.Size = New System.Drawing.Size(460, 735)
        Me.TableLayoutPanelAiuto.TabIndex = 3
        '
        'btnEbook
        '
        Me.btnEbook.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEbook.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEbook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEbook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEbook.FocusCuesEnabled = False
        Me.btnEbook.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnEbook.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.btnEbook.Location = New System.Drawing.Point(3, 603)
        Me.btnEbook.Name = "btnEbook"
        Me.btnEbook.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnEbook.Size = New System.Drawing.Size(454, 83)
        Me.btnEbook.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnEbook.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnEbook.TabIndex = 3
        Me.btnEbook.Visible = False
        '
        'btnHelp_Manuale
        '
        Me.btnHelp_Manuale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp_Manuale.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHelp_Manuale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp_Manuale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp_Manuale.FocusCuesEnabled = False
        Me.btnHelp_Manuale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnHelp_Manuale.Image = CType(resources.GetObject("btnHelp_Manuale.Image"), System.Drawing.Image)
        Me.btnHelp_Manuale.Location = New System.Drawing.Point(3, 483)
        Me.btnHelp_Manuale.Name = "btnHelp_Manuale"
        Me.btnHelp_Manuale.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnHelp_Manuale.Size = New System.Drawing.Size(454, 83)
        Me.btnHelp_Manuale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnHelp_Manuale.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnHelp_Manuale.TabIndex = 2
        '
        'btnHelp_VideoTutorial
        '
        Me.btnHelp_VideoTutorial.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp_VideoTutorial.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHelp_VideoTutorial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp_VideoTutorial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp_VideoTutorial.FocusCuesEnabled = False
        Me.btnHelp_VideoTutorial.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnHelp_VideoTutorial.Image = CType(resources.GetObject("btnHelp_VideoTutorial.Image"), System.Drawing.Image)
        Me.btnHelp_VideoTutorial.Location = New System.Drawing.Point(3, 123)
        Me.btnHelp_VideoTutorial.Name = "btnHelp_VideoTutorial"
        Me.btnHelp_VideoTutorial.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnHelp_VideoTutorial.Size = New System.Drawing.Size(454, 83)
        Me.btnHelp_VideoTutorial.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnHelp_VideoTutorial.TabIndex = 1
        '
        'btnHelp_TicketFile
        '
        Me.btnHelp_TicketFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp_TicketFile.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHelp_TicketFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp_TicketFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp_TicketFile.FocusCuesEnabled = False
        Me.btnHelp_TicketFile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnHelp_TicketFile.Image = CType(resources.GetObject("btnHelp_TicketFile.Image"), System.Drawing.Image)
        Me.btnHelp_TicketFile.Location = New System.Drawing.Point(3, 363)
        Me.btnHelp_TicketFile.Name = "btnHelp_TicketFile"
        Me.btnHelp_TicketFile.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnHelp_TicketFile.Size = New System.Drawing.Size(454, 83)
        Me.btnHelp_TicketFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnHelp_TicketFile.TabIndex = 2
        '
        'btnhelp_Affiancamento
        '
        Me.btnhelp_Affiancamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnhelp_Affiancamento.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnhelp_Affiancamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhelp_Affiancamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnhelp_Affiancamento.FocusCuesEnabled = False
        Me.btnhelp_Affiancamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnhelp_Affiancamento.Image = CType(resources.GetObject("btnhelp_Affiancamento.Image"), System.Drawing.Image)
        Me.btnhelp_Affiancamento.Location = New System.Drawing.Point(3, 243)
        Me.btnhelp_Affiancamento.Name = "btnhelp_Affiancamento"
        Me.btnhelp_Affiancamento.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnhelp_Affiancamento.Size = New System.Drawing.Size(454, 83)
        Me.btnhelp_Affiancamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnhelp_Affiancamento.TabIndex = 2
        '
        'btnhelp_TicketRapido
        '
        Me.btnhelp_TicketRapido.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnhelp_TicketRapido.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnhelp_TicketRapido.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhelp_TicketRapido.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnhelp_TicketRapido.FocusCuesEnabled = False
        Me.btnhelp_TicketRapido.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnhelp_TicketRapido.Image = CType(resources.GetObject("btnhelp_TicketRapido.Image"), System.Drawing.Image)
        Me.btnhelp_TicketRapido.Location = New System.Drawing.Point(3, 3)
        Me.btnhelp_TicketRapido.Name = "btnhelp_TicketRapido"
        Me.btnhelp_TicketRapido.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnhelp_TicketRapido.Size = New System.Drawing.Size(454, 83)
        Me.btnhelp_TicketRapido.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnhelp_TicketRapido.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(173, 689)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Label6.Size = New System.Drawing.Size(114, 31)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Scarica l'eBook"
        Me.Label6.Visible = False
        '
        'TableLayoutPanelVideo
        '
        Me.TableLayoutPanelVideo.ColumnCount = 1
        Me.TableLayoutPanelVideo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelVideo.Controls.Add(Me.PanelBack, 0, 0)
        Me.TableLayoutPanelVideo.Controls.Add(Me.FlowLayoutPanel1, 0, 2)
        Me.TableLayoutPanelVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelVideo.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanelVideo.Name = "TableLayoutPanelVideo"
        Me.TableLayoutPanelVideo.RowCount = 3
        Me.TableLayoutPanelVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelVideo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelVideo.Size = New System.Drawing.Size(460, 749)
        Me.TableLayoutPanelVideo.TabIndex = 4
        Me.TableLayoutPanelVideo.Visible = False
        '
        'PanelBack
        '
        Me.PanelBack.Controls.Add(Me.btnBack)
        Me.PanelBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBack.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.PanelBack.Location = New System.Drawing.Point(3, 3)
        Me.PanelBack.Name = "PanelBack"
        Me.PanelBack.Size = New System.Drawing.Size(454, 40)
        Me.PanelBack.TabIndex = 4
        '
        'btnBack
        '
        Me.btnBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBack.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBack.Location = New System.Drawing.Point(0, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(454, 40)
        Me.btnBack.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Torna al menu Aiuto"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox5)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox6)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox7)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox8)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox9)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox10)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox11)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox12)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox13)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox14)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox15)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox16)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox17)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox18)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox19)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox20)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 49)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(454, 168)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox1.Location = New System.Drawing.Point(11, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox2.Location = New System.Drawing.Point(67, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox3.Location = New System.Drawing.Point(123, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox4.Location = New System.Drawing.Point(179, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox5.Location = New System.Drawing.Point(235, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox6.Location = New System.Drawing.Point(291, 3)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 10
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox7.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox7.Location = New System.Drawing.Point(347, 3)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 11
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox8.Location = New System.Drawing.Point(11, 59)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 12
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox9.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox9.Location = New System.Drawing.Point(67, 59)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 13
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox10.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox10.Location = New System.Drawing.Point(123, 59)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 14
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox11.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox11.Location = New System.Drawing.Point(179, 59)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 15
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox12.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox12.Location = New System.Drawing.Point(235, 59)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 16
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox13.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox13.Location = New System.Drawing.Point(291, 59)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 17
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox14.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox14.Location = New System.Drawing.Point(347, 59)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 18
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox15.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox15.Location = New System.Drawing.Point(11, 115)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 19
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox16.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox16.Location = New System.Drawing.Point(67, 115)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox16.TabIndex = 20
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox17.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox17.Location = New System.Drawing.Point(123, 115)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox17.TabIndex = 21
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox18.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox18.Location = New System.Drawing.Point(179, 115)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox18.TabIndex = 22
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox19.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox19.Location = New System.Drawing.Point(235, 115)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 23
        Me.PictureBox19.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox20.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aria_16
        Me.PictureBox20.Location = New System.Drawing.Point(291, 115)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox20.TabIndex = 24
        Me.PictureBox20.TabStop = False
        '
        'ctrAiuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanelAiuto)
        Me.Controls.Add(Me.TableLayoutPanelVideo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAiuto"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(480, 769)
        Me.TableLayoutPanelAiuto.ResumeLayout(False)
        Me.TableLayoutPanelAiuto.PerformLayout()
        Me.TableLayoutPanelVideo.ResumeLayout(False)
        Me.TableLayoutPanelVideo.PerformLayout()
        Me.PanelBack.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnhelp_TicketRapido As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHelp_VideoTutorial As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHelp_Manuale As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnhelp_Affiancamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHelp_TicketFile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanelAiuto As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelVideo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents btnBack As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents btnEbook As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
