<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRichiamami
    Inherits System.Windows.Forms.Form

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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRichiamami))
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.PanelInProva = New System.Windows.Forms.Panel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.PanelChiusura = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.PanelProvaTerminata = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelProvaNonPermessa = New System.Windows.Forms.Panel()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.PanelInProva.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelChiusura.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProvaTerminata.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelProvaNonPermessa.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.AutoSize = True
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.LabelX1.Location = New System.Drawing.Point(37, 14)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(489, 29)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "Hai ancora {0} giorni per utilizzare {1} senza limiti funzionali"
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX2.Location = New System.Drawing.Point(38, 58)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(153, 24)
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = "Hai bisogno di aiuto?"
        '
        'LabelX3
        '
        Me.LabelX3.AutoSize = True
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX3.Location = New System.Drawing.Point(85, 199)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(398, 24)
        Me.LabelX3.TabIndex = 2
        Me.LabelX3.Text = "Approfondisci partecipando ai webinar e ai corsi gratuiti"
        '
        'LabelX5
        '
        Me.LabelX5.AutoSize = True
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX5.Location = New System.Drawing.Point(85, 99)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(429, 24)
        Me.LabelX5.TabIndex = 2
        Me.LabelX5.Text = "Clicca qui per essere richiamato da un tecnico dell’assistenza"
        '
        'LabelX6
        '
        Me.LabelX6.AutoSize = True
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX6.Location = New System.Drawing.Point(85, 148)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(287, 24)
        Me.LabelX6.TabIndex = 2
        Me.LabelX6.Text = "Clicca qui per consultare i Video Tutorial"
        '
        'PanelInProva
        '
        Me.PanelInProva.Controls.Add(Me.PictureBox9)
        Me.PanelInProva.Controls.Add(Me.PictureBox3)
        Me.PanelInProva.Controls.Add(Me.PictureBox2)
        Me.PanelInProva.Controls.Add(Me.PictureBox1)
        Me.PanelInProva.Controls.Add(Me.LabelX16)
        Me.PanelInProva.Controls.Add(Me.LabelX3)
        Me.PanelInProva.Controls.Add(Me.LabelX6)
        Me.PanelInProva.Controls.Add(Me.LabelX5)
        Me.PanelInProva.Controls.Add(Me.LabelX2)
        Me.PanelInProva.Controls.Add(Me.LabelX1)
        Me.PanelInProva.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInProva.Location = New System.Drawing.Point(0, 0)
        Me.PanelInProva.Name = "PanelInProva"
        Me.PanelInProva.Size = New System.Drawing.Size(670, 311)
        Me.PanelInProva.TabIndex = 3
        Me.PanelInProva.Visible = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(43, 244)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 13
        Me.PictureBox9.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = My.Resources.Resources.corsi
        Me.PictureBox3.Location = New System.Drawing.Point(43, 195)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.video
        Me.PictureBox2.Location = New System.Drawing.Point(43, 144)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.assistenza2
        Me.PictureBox1.Location = New System.Drawing.Point(39, 93)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'LabelX16
        '
        Me.LabelX16.AutoSize = True
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX16.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX16.Location = New System.Drawing.Point(85, 248)
        Me.LabelX16.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(203, 24)
        Me.LabelX16.TabIndex = 12
        Me.LabelX16.Text = "Approfitta subito dell'offerta"
        '
        'PanelChiusura
        '
        Me.PanelChiusura.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelChiusura.Controls.Add(Me.LabelX9)
        Me.PanelChiusura.Controls.Add(Me.LabelX10)
        Me.PanelChiusura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelChiusura.Location = New System.Drawing.Point(0, 0)
        Me.PanelChiusura.Name = "PanelChiusura"
        Me.PanelChiusura.Size = New System.Drawing.Size(670, 311)
        Me.PanelChiusura.TabIndex = 4
        Me.PanelChiusura.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox7, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX4, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX8, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX7, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(32, 93)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(445, 135)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'PictureBox7
        '
        Me.PictureBox7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox7.Image = My.Resources.Resources.tipa
        Me.PictureBox7.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(35, 45)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 10
        Me.PictureBox7.TabStop = False
        '
        'LabelX4
        '
        Me.LabelX4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX4.AutoSize = True
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX4.Location = New System.Drawing.Point(50, 97)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(377, 24)
        Me.LabelX4.TabIndex = 4
        Me.LabelX4.Text = "Approfondisci partecipando a webinar e corsi gratuiti"
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = My.Resources.Resources.corsi
        Me.PictureBox4.Location = New System.Drawing.Point(4, 93)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'LabelX8
        '
        Me.LabelX8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX8.AutoSize = True
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX8.Location = New System.Drawing.Point(50, 13)
        Me.LabelX8.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(376, 24)
        Me.LabelX8.TabIndex = 6
        Me.LabelX8.Text = "Clicca qui, ti chiamiamo noi per l'offerta commerciale"
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(4, 54)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        '
        'LabelX7
        '
        Me.LabelX7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX7.AutoSize = True
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX7.Location = New System.Drawing.Point(50, 58)
        Me.LabelX7.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(251, 24)
        Me.LabelX7.TabIndex = 5
        Me.LabelX7.Text = "Approfitta subito del codice sconto"
        '
        'LabelX9
        '
        Me.LabelX9.AutoSize = True
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX9.Location = New System.Drawing.Point(32, 58)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(124, 20)
        Me.LabelX9.TabIndex = 7
        Me.LabelX9.Text = "C’è un’offerta per te!"
        '
        'LabelX10
        '
        Me.LabelX10.AutoSize = True
        '
        '
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX10.Location = New System.Drawing.Point(30, 20)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(227, 29)
        Me.LabelX10.TabIndex = 3
        Me.LabelX10.Text = "Grazie per aver scelto {0}!"
        '
        'PanelProvaTerminata
        '
        Me.PanelProvaTerminata.Controls.Add(Me.PictureBox6)
        Me.PanelProvaTerminata.Controls.Add(Me.LabelX12)
        Me.PanelProvaTerminata.Controls.Add(Me.LabelX11)
        Me.PanelProvaTerminata.Controls.Add(Me.LabelX13)
        Me.PanelProvaTerminata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelProvaTerminata.Location = New System.Drawing.Point(0, 0)
        Me.PanelProvaTerminata.Name = "PanelProvaTerminata"
        Me.PanelProvaTerminata.Size = New System.Drawing.Size(670, 311)
        Me.PanelProvaTerminata.TabIndex = 5
        Me.PanelProvaTerminata.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(38, 113)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 13
        Me.PictureBox6.TabStop = False
        '
        'LabelX12
        '
        Me.LabelX12.AutoSize = True
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX12.Location = New System.Drawing.Point(38, 80)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(365, 24)
        Me.LabelX12.TabIndex = 10
        Me.LabelX12.Text = "Il periodo di prova è terminato, è ora di acquistarlo."
        '
        'LabelX11
        '
        Me.LabelX11.AutoSize = True
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX11.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX11.Location = New System.Drawing.Point(85, 119)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(345, 24)
        Me.LabelX11.TabIndex = 9
        Me.LabelX11.Text = "C’è un’offerta per te! Clicca qui, ti chiamiamo noi"
        '
        'LabelX13
        '
        Me.LabelX13.AutoSize = True
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX13.Location = New System.Drawing.Point(36, 27)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(227, 29)
        Me.LabelX13.TabIndex = 8
        Me.LabelX13.Text = "Grazie per aver scelto {0}!"
        '
        'PanelMain
        '
        Me.PanelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PanelChiusura)
        Me.PanelMain.Controls.Add(Me.PanelProvaTerminata)
        Me.PanelMain.Controls.Add(Me.PanelProvaNonPermessa)
        Me.PanelMain.Controls.Add(Me.PanelInProva)
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(670, 311)
        Me.PanelMain.TabIndex = 6
        '
        'PanelProvaNonPermessa
        '
        Me.PanelProvaNonPermessa.Controls.Add(Me.PictureBox8)
        Me.PanelProvaNonPermessa.Controls.Add(Me.LabelX14)
        Me.PanelProvaNonPermessa.Controls.Add(Me.LabelX15)
        Me.PanelProvaNonPermessa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelProvaNonPermessa.Location = New System.Drawing.Point(0, 0)
        Me.PanelProvaNonPermessa.Name = "PanelProvaNonPermessa"
        Me.PanelProvaNonPermessa.Size = New System.Drawing.Size(670, 311)
        Me.PanelProvaNonPermessa.TabIndex = 14
        Me.PanelProvaNonPermessa.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Image = My.Resources.Resources.tipa
        Me.PictureBox8.Location = New System.Drawing.Point(32, 78)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(35, 45)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 17
        Me.PictureBox8.TabStop = False
        '
        'LabelX14
        '
        Me.LabelX14.AutoSize = True
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX14.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX14.Location = New System.Drawing.Point(78, 90)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(332, 24)
        Me.LabelX14.TabIndex = 15
        Me.LabelX14.Text = "Vuoi informazioni? Clicca qui, ti chiamiamo noi"
        '
        'LabelX15
        '
        Me.LabelX15.AutoSize = True
        '
        '
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX15.Location = New System.Drawing.Point(30, 26)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(286, 29)
        Me.LabelX15.TabIndex = 16
        Me.LabelX15.Text = "Hai già provato {0} su questo PC"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.OK_Button.ForeColor = System.Drawing.Color.White
        Me.OK_Button.Location = New System.Drawing.Point(554, 313)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(99, 34)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "CHIUDI"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'frmRichiamami
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(665, 355)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.PanelMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRichiamami"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RalvaLin"
        Me.TopMost = True
        Me.PanelInProva.ResumeLayout(False)
        Me.PanelInProva.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelChiusura.ResumeLayout(False)
        Me.PanelChiusura.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProvaTerminata.ResumeLayout(False)
        Me.PanelProvaTerminata.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelProvaNonPermessa.ResumeLayout(False)
        Me.PanelProvaNonPermessa.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelInProva As Panel
    Friend WithEvents PanelChiusura As Panel
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelProvaTerminata As Panel
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelMain As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PanelProvaNonPermessa As Panel
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents OK_Button As Button
End Class
