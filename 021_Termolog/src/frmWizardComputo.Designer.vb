<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardComputo
    Inherits RensaTra.LogicalForm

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
        Me.PanelDomande = New System.Windows.Forms.Panel()
        Me.PanelBottoni = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelSelezioneListino = New System.Windows.Forms.Panel()
        Me.cmbListino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.btnApriCIC = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.lblNoListini = New System.Windows.Forms.Label()
        Me.lblNuovoListino = New System.Windows.Forms.Label()
        Me.PanelBottoni.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelSelezioneListino.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDomande
        '
        Me.PanelDomande.AutoScroll = True
        Me.PanelDomande.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDomande.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelDomande.Location = New System.Drawing.Point(6, 91)
        Me.PanelDomande.Name = "PanelDomande"
        Me.PanelDomande.Size = New System.Drawing.Size(1026, 430)
        Me.PanelDomande.TabIndex = 0
        '
        'PanelBottoni
        '
        Me.PanelBottoni.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottoni.Location = New System.Drawing.Point(6, 562)
        Me.PanelBottoni.Name = "PanelBottoni"
        Me.PanelBottoni.Size = New System.Drawing.Size(1026, 42)
        Me.PanelBottoni.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX2, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1026, 42)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonX1.Location = New System.Drawing.Point(843, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(87, 31)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 0
        Me.ButtonX1.Text = "OK"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonX2.Location = New System.Drawing.Point(936, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(87, 31)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 1
        Me.ButtonX2.Text = "Annulla"
        '
        'PanelSelezioneListino
        '
        Me.PanelSelezioneListino.Controls.Add(Me.cmbListino)
        Me.PanelSelezioneListino.Controls.Add(Me.LogicalLabel2)
        Me.PanelSelezioneListino.Controls.Add(Me.btnApriCIC)
        Me.PanelSelezioneListino.Controls.Add(Me.LogicalLabel1)
        Me.PanelSelezioneListino.Controls.Add(Me.LinkLabel1)
        Me.PanelSelezioneListino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSelezioneListino.Location = New System.Drawing.Point(6, 7)
        Me.PanelSelezioneListino.Name = "PanelSelezioneListino"
        Me.PanelSelezioneListino.Size = New System.Drawing.Size(1026, 84)
        Me.PanelSelezioneListino.TabIndex = 2
        '
        'cmbListino
        '
        Me.cmbListino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbListino.DisplayMember = "Text"
        Me.cmbListino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbListino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListino.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbListino.ForeColor = System.Drawing.Color.Black
        Me.cmbListino.FormattingEnabled = True
        Me.cmbListino.ItemHeight = 23
        Me.cmbListino.Location = New System.Drawing.Point(8, 29)
        Me.cmbListino.Name = "cmbListino"
        Me.cmbListino.Size = New System.Drawing.Size(652, 29)
        Me.cmbListino.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbListino.TabIndex = 10
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(4, 61)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(284, 19)
        Me.LogicalLabel2.TabIndex = 8
        Me.LogicalLabel2.Text = "Seleziona le attività da includere nel computo"
        Me.LogicalLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApriCIC
        '
        Me.btnApriCIC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApriCIC.AutoSize = True
        Me.btnApriCIC.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnApriCIC.Image = My.Resources.Resources.ico_cic_24_new
        Me.btnApriCIC.Location = New System.Drawing.Point(666, 29)
        Me.btnApriCIC.Name = "btnApriCIC"
        Me.btnApriCIC.Size = New System.Drawing.Size(41, 30)
        Me.btnApriCIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnApriCIC.TabIndex = 6
        Me.btnApriCIC.Tooltip = "Scegli i tuoi listini in Computi in Cloud"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(4, 5)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(201, 19)
        Me.LogicalLabel1.TabIndex = 4
        Me.LogicalLabel1.Text = "Seleziona il listino di riferimento"
        Me.LogicalLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(713, 37)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(176, 19)
        Me.LinkLabel1.TabIndex = 7
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Non trovi il listino corretto?"
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCaricamento.Location = New System.Drawing.Point(341, 278)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(357, 49)
        Me.lblCaricamento.TabIndex = 12
        Me.lblCaricamento.Text = "Collegamento a Computi in Cloud in corso..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCaricamento.Visible = False
        '
        'lblNoListini
        '
        Me.lblNoListini.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblNoListini.Location = New System.Drawing.Point(193, 227)
        Me.lblNoListini.Name = "lblNoListini"
        Me.lblNoListini.Size = New System.Drawing.Size(652, 145)
        Me.lblNoListini.TabIndex = 13
        Me.lblNoListini.Text = "Questa funzione è disponibile solo con il listino DEI - Ristrutturazione e Manute" &
    "nzione. Contattaci all'indirizzo commerciale@softwarehouse.example per ricevere un'offerta p" &
    "ersonalizzata"
        Me.lblNoListini.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoListini.Visible = False
        '
        'lblNuovoListino
        '
        Me.lblNuovoListino.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNuovoListino.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblNuovoListino.Location = New System.Drawing.Point(6, 521)
        Me.lblNuovoListino.Name = "lblNuovoListino"
        Me.lblNuovoListino.Size = New System.Drawing.Size(1026, 41)
        Me.lblNuovoListino.TabIndex = 14
        Me.lblNuovoListino.Text = "È disponibile il nuovo listino DEI - R77P - Ristrutturazione e Manutenzione I sem" &
    "estre 2023. Scrivi a commerciale@softwarehouse.example per acquistarlo"
        Me.lblNuovoListino.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNuovoListino.Visible = False
        '
        'frmWizardComputo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ClientSize = New System.Drawing.Size(1038, 604)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.lblNoListini)
        Me.Controls.Add(Me.PanelDomande)
        Me.Controls.Add(Me.lblNuovoListino)
        Me.Controls.Add(Me.PanelSelezioneListino)
        Me.Controls.Add(Me.PanelBottoni)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1050, 640)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1050, 640)
        Me.Name = "frmWizardComputo"
        Me.Padding = New System.Windows.Forms.Padding(6, 7, 6, 0)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Creazione guidata computo metrico"
        Me.PanelBottoni.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelSelezioneListino.ResumeLayout(False)
        Me.PanelSelezioneListino.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelDomande As Panel
    Friend WithEvents PanelBottoni As Panel
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PanelSelezioneListino As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents btnApriCIC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents cmbListino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblCaricamento As Label
    Friend WithEvents lblNoListini As Label
    Friend WithEvents lblNuovoListino As Label
End Class
