<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_Tabula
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
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageSelezione = New DevComponents.DotNetBar.WizardPage()
        Me.tblImporta = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressImporta = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.PanelOCR = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.LinkLabelOCR = New System.Windows.Forms.LinkLabel()
        Me.WizardPageTabelle = New DevComponents.DotNetBar.WizardPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.PanelOCR2 = New System.Windows.Forms.Panel()
        Me.LinkLabelOCR2 = New System.Windows.Forms.LinkLabel()
        Me.WizardPageRevisione = New DevComponents.DotNetBar.WizardPage()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFrecciaSX = New DevComponents.DotNetBar.ButtonX()
        Me.btnFrecciaDX = New DevComponents.DotNetBar.ButtonX()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageSelezione.SuspendLayout()
        Me.tblImporta.SuspendLayout()
        Me.PanelOCR.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageTabelle.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOCR2.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.CancelButtonText = "Cancel"
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Size = New System.Drawing.Size(1088, 606)
        Me.Wizard1.TabIndex = 0
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageSelezione, Me.WizardPageTabelle, Me.WizardPageRevisione})
        '
        'WizardPageSelezione
        '
        Me.WizardPageSelezione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPageSelezione.AntiAlias = False
        Me.WizardPageSelezione.BackColor = System.Drawing.Color.White
        Me.WizardPageSelezione.Controls.Add(Me.tblImporta)
        Me.WizardPageSelezione.Controls.Add(Me.PanelOCR)
        Me.WizardPageSelezione.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageSelezione.Name = "WizardPageSelezione"
        Me.WizardPageSelezione.PageTitle = "Seleziona la pagina"
        Me.WizardPageSelezione.Size = New System.Drawing.Size(1074, 476)
        '
        '
        '
        Me.WizardPageSelezione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezione.TabIndex = 8
        '
        'tblImporta
        '
        Me.tblImporta.ColumnCount = 3
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblImporta.Controls.Add(Me.ProgressImporta, 1, 1)
        Me.tblImporta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblImporta.Location = New System.Drawing.Point(0, 0)
        Me.tblImporta.Name = "tblImporta"
        Me.tblImporta.RowCount = 3
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tblImporta.Size = New System.Drawing.Size(1074, 476)
        Me.tblImporta.TabIndex = 12
        Me.tblImporta.Visible = False
        '
        'ProgressImporta
        '
        Me.ProgressImporta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ProgressImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressImporta.Location = New System.Drawing.Point(437, 111)
        Me.ProgressImporta.Name = "ProgressImporta"
        Me.ProgressImporta.Size = New System.Drawing.Size(200, 200)
        Me.ProgressImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressImporta.TabIndex = 0
        Me.ProgressImporta.UseWaitCursor = True
        Me.ProgressImporta.Value = 100
        '
        'PanelOCR
        '
        Me.PanelOCR.BackColor = System.Drawing.Color.White
        Me.PanelOCR.Controls.Add(Me.DataGridView1)
        Me.PanelOCR.Controls.Add(Me.LinkLabelOCR)
        Me.PanelOCR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOCR.Location = New System.Drawing.Point(0, 0)
        Me.PanelOCR.Name = "PanelOCR"
        Me.PanelOCR.Size = New System.Drawing.Size(1074, 476)
        Me.PanelOCR.TabIndex = 1
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.GridColor = System.Drawing.Color.Silver
        Me.DataGridView1.Location = New System.Drawing.Point(0, 24)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(1074, 452)
        Me.DataGridView1.TabIndex = 0
        '
        'LinkLabelOCR
        '
        Me.LinkLabelOCR.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinkLabelOCR.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabelOCR.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelOCR.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelOCR.Location = New System.Drawing.Point(0, 0)
        Me.LinkLabelOCR.Name = "LinkLabelOCR"
        Me.LinkLabelOCR.Size = New System.Drawing.Size(1074, 24)
        Me.LinkLabelOCR.TabIndex = 0
        Me.LinkLabelOCR.TabStop = True
        Me.LinkLabelOCR.Text = "Se non riesci ad identificare la struttura delle tabelle puoi provare con il ricon" &
    "oscimento da immagine. Clicca qui e ti guido io"
        Me.LinkLabelOCR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WizardPageTabelle
        '
        Me.WizardPageTabelle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPageTabelle.Controls.Add(Me.DataGridView2)
        Me.WizardPageTabelle.Controls.Add(Me.PanelOCR2)
        Me.WizardPageTabelle.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageTabelle.Name = "WizardPageTabelle"
        Me.WizardPageTabelle.Size = New System.Drawing.Size(1074, 476)
        '
        '
        '
        Me.WizardPageTabelle.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageTabelle.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageTabelle.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageTabelle.TabIndex = 10
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ColumnHeadersVisible = False
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.GridColor = System.Drawing.Color.Silver
        Me.DataGridView2.Location = New System.Drawing.Point(0, 24)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(1074, 452)
        Me.DataGridView2.TabIndex = 1
        '
        'PanelOCR2
        '
        Me.PanelOCR2.BackColor = System.Drawing.Color.White
        Me.PanelOCR2.Controls.Add(Me.LinkLabelOCR2)
        Me.PanelOCR2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOCR2.Location = New System.Drawing.Point(0, 0)
        Me.PanelOCR2.Name = "PanelOCR2"
        Me.PanelOCR2.Size = New System.Drawing.Size(1074, 24)
        Me.PanelOCR2.TabIndex = 2
        '
        'LinkLabelOCR2
        '
        Me.LinkLabelOCR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabelOCR2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabelOCR2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelOCR2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelOCR2.Location = New System.Drawing.Point(0, 0)
        Me.LinkLabelOCR2.Name = "LinkLabelOCR2"
        Me.LinkLabelOCR2.Size = New System.Drawing.Size(1074, 24)
        Me.LinkLabelOCR2.TabIndex = 0
        Me.LinkLabelOCR2.TabStop = True
        Me.LinkLabelOCR2.Text = "Se non riesci ad identificare la struttura delle tabelle puoi provare con il ricon" &
    "oscimento da immagine. Clicca qui e ti guido io"
        Me.LinkLabelOCR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WizardPageRevisione
        '
        Me.WizardPageRevisione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPageRevisione.AntiAlias = False
        Me.WizardPageRevisione.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageRevisione.Name = "WizardPageRevisione"
        Me.WizardPageRevisione.PageTitle = "Seleziona la tabella"
        Me.WizardPageRevisione.Size = New System.Drawing.Size(1074, 476)
        '
        '
        '
        Me.WizardPageRevisione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageRevisione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageRevisione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageRevisione.TabIndex = 9
        '
        'tblPulsanti
        '
        Me.tblPulsanti.AutoSize = True
        Me.tblPulsanti.ColumnCount = 4
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaSX, 0, 1)
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaDX, 3, 1)
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 1)
        Me.tblPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblPulsanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tblPulsanti.Location = New System.Drawing.Point(0, 606)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 3
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPulsanti.Size = New System.Drawing.Size(1088, 66)
        Me.tblPulsanti.TabIndex = 21
        '
        'btnFrecciaSX
        '
        Me.btnFrecciaSX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaSX.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFrecciaSX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFrecciaSX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFrecciaSX.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnFrecciaSX.Location = New System.Drawing.Point(3, 6)
        Me.btnFrecciaSX.Name = "btnFrecciaSX"
        Me.btnFrecciaSX.Size = New System.Drawing.Size(24, 54)
        Me.btnFrecciaSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnFrecciaSX.Symbol = ChrW(&HF053)
        Me.btnFrecciaSX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaSX.TabIndex = 12
        Me.btnFrecciaSX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnFrecciaSX.Visible = False
        '
        'btnFrecciaDX
        '
        Me.btnFrecciaDX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaDX.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFrecciaDX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFrecciaDX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFrecciaDX.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnFrecciaDX.Location = New System.Drawing.Point(1061, 6)
        Me.btnFrecciaDX.Name = "btnFrecciaDX"
        Me.btnFrecciaDX.Size = New System.Drawing.Size(24, 54)
        Me.btnFrecciaDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnFrecciaDX.Symbol = ChrW(&HF054)
        Me.btnFrecciaDX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaDX.TabIndex = 11
        Me.btnFrecciaDX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinePulsanti
        '
        Me.tblPulsanti.SetColumnSpan(Me.LinePulsanti, 4)
        Me.LinePulsanti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinePulsanti.ForeColor = System.Drawing.Color.Silver
        Me.LinePulsanti.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        Me.LinePulsanti.Location = New System.Drawing.Point(0, 0)
        Me.LinePulsanti.Margin = New System.Windows.Forms.Padding(0)
        Me.LinePulsanti.Name = "LinePulsanti"
        Me.LinePulsanti.Size = New System.Drawing.Size(1088, 3)
        Me.LinePulsanti.TabIndex = 6
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.Location = New System.Drawing.Point(920, 6)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(135, 54)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnAvanti.TabIndex = 7
        Me.btnAvanti.Text = "Avanti <br/><font color=""#3F3F3F"">Calcolo del camino</font>"
        Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.Location = New System.Drawing.Point(33, 6)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(135, 54)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnIndietro.TabIndex = 8
        Me.btnIndietro.Text = "Indietro"
        '
        'lblTitolo
        '
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Location = New System.Drawing.Point(308, 12)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(100, 23)
        Me.lblTitolo.TabIndex = 22
        Me.lblTitolo.Text = "Titolo"
        '
        'frmWizard_Tabula
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1088, 672)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.tblPulsanti)
        Me.Name = "frmWizard_Tabula"
        Me.ShowMinimizeBox = False
        Me.Text = "Importa stratigrafie"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageSelezione.ResumeLayout(False)
        Me.tblImporta.ResumeLayout(False)
        Me.PanelOCR.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageTabelle.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOCR2.ResumeLayout(False)
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageSelezione As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageRevisione As DevComponents.DotNetBar.WizardPage
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents btnFrecciaSX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFrecciaDX As DevComponents.DotNetBar.ButtonX
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents WizardPageTabelle As DevComponents.DotNetBar.WizardPage
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents PanelOCR As Panel
    Friend WithEvents LinkLabelOCR As LinkLabel
    Friend WithEvents PanelOCR2 As Panel
    Friend WithEvents LinkLabelOCR2 As LinkLabel
    Private WithEvents tblImporta As TableLayoutPanel
    Private WithEvents ProgressImporta As DevComponents.DotNetBar.Controls.CircularProgress
End Class
