<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_OCR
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
        Me.WizardPageSelezioneFile = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_OCRFormato1 = New Termolog.ctrWizard_OCRFormato()
        Me.WizardPageSelezionePagina = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageBMP = New DevComponents.DotNetBar.WizardPage()
        Me.CtrBMP1 = New TERMOLOG.Archivi.ctrBMP()
        Me.WizardPageColonne = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_OCRColonne1 = New Termolog.ctrWizard_OCRColonne()
        Me.WizardPageStruttura = New DevComponents.DotNetBar.WizardPage()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFrecciaSX = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaENuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnFrecciaDX = New DevComponents.DotNetBar.ButtonX()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageSelezioneFile.SuspendLayout()
        Me.WizardPageBMP.SuspendLayout()
        Me.WizardPageColonne.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageSelezioneFile, Me.WizardPageSelezionePagina, Me.WizardPageBMP, Me.WizardPageColonne, Me.WizardPageStruttura})
        '
        'WizardPageSelezioneFile
        '
        Me.WizardPageSelezioneFile.AntiAlias = False
        Me.WizardPageSelezioneFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPageSelezioneFile.Controls.Add(Me.CtrWizard_OCRFormato1)
        '
        '
        '
        Me.WizardPageSelezioneFile.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezioneFile.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezioneFile.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezioneFile.TabIndex = 7
        Me.WizardPageSelezioneFile.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageSelezioneFile.Name = "WizardPageSelezioneFile"
        Me.WizardPageSelezioneFile.PageTitle = "Seleziona file"
        Me.WizardPageSelezioneFile.Size = New System.Drawing.Size(1074, 476)
        '
        'CtrWizard_OCRFormato1
        '
        Me.CtrWizard_OCRFormato1.BackColor = System.Drawing.Color.White
        Me.CtrWizard_OCRFormato1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizard_OCRFormato1.FileSelezionato = ""
        Me.CtrWizard_OCRFormato1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CtrWizard_OCRFormato1.Location = New System.Drawing.Point(0, 0)
        Me.CtrWizard_OCRFormato1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtrWizard_OCRFormato1.Name = "CtrWizard_OCRFormato1"
        Me.CtrWizard_OCRFormato1.Size = New System.Drawing.Size(1074, 476)
        Me.CtrWizard_OCRFormato1.TabIndex = 0
        '
        'WizardPageSelezionePagina
        '
        Me.WizardPageSelezionePagina.AntiAlias = False
        Me.WizardPageSelezionePagina.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.WizardPageSelezionePagina.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezionePagina.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezionePagina.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSelezionePagina.TabIndex = 8
        Me.WizardPageSelezionePagina.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageSelezionePagina.Name = "WizardPageSelezionePagina"
        Me.WizardPageSelezionePagina.PageTitle = "Seleziona la pagina"
        Me.WizardPageSelezionePagina.Size = New System.Drawing.Size(1074, 476)
        '
        'WizardPageBMP
        '
        Me.WizardPageBMP.AntiAlias = False
        Me.WizardPageBMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPageBMP.Controls.Add(Me.CtrBMP1)
        '
        '
        '
        Me.WizardPageBMP.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageBMP.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageBMP.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageBMP.TabIndex = 9
        Me.WizardPageBMP.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageBMP.Name = "WizardPageBMP"
        Me.WizardPageBMP.PageTitle = "Seleziona la tabella"
        Me.WizardPageBMP.Size = New System.Drawing.Size(1074, 476)
        '
        'CtrBMP1
        '
        Me.CtrBMP1.BackColor = System.Drawing.Color.White
        Me.CtrBMP1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrBMP1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrBMP1.H = 0!
        Me.CtrBMP1.Location = New System.Drawing.Point(0, 0)
        Me.CtrBMP1.Name = "CtrBMP1"
        Me.CtrBMP1.NomeFile = Nothing
        Me.CtrBMP1.Size = New System.Drawing.Size(1074, 476)
        Me.CtrBMP1.TabIndex = 0
        Me.CtrBMP1.W = 0!
        '
        'WizardPageColonne
        '
        Me.WizardPageColonne.AntiAlias = False
        Me.WizardPageColonne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPageColonne.Controls.Add(Me.CtrWizard_OCRColonne1)
        '
        '
        '
        Me.WizardPageColonne.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageColonne.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageColonne.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageColonne.TabIndex = 10
        Me.WizardPageColonne.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageColonne.Name = "WizardPageColonne"
        Me.WizardPageColonne.PageTitle = "Seleziona le colonne e correggi i valori"
        Me.WizardPageColonne.Size = New System.Drawing.Size(1074, 476)
        '
        'CtrWizard_OCRColonne1
        '
        Me.CtrWizard_OCRColonne1.BackColor = System.Drawing.Color.White
        Me.CtrWizard_OCRColonne1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizard_OCRColonne1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CtrWizard_OCRColonne1.Location = New System.Drawing.Point(0, 0)
        Me.CtrWizard_OCRColonne1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtrWizard_OCRColonne1.Name = "CtrWizard_OCRColonne1"
        Me.CtrWizard_OCRColonne1.Size = New System.Drawing.Size(1074, 476)
        Me.CtrWizard_OCRColonne1.TabIndex = 0
        '
        'WizardPageStruttura
        '
        Me.WizardPageStruttura.AntiAlias = False
        Me.WizardPageStruttura.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.WizardPageStruttura.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStruttura.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStruttura.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStruttura.TabIndex = 11
        Me.WizardPageStruttura.Location = New System.Drawing.Point(7, 72)
        Me.WizardPageStruttura.Name = "WizardPageStruttura"
        Me.WizardPageStruttura.PageTitle = "Dati struttura"
        Me.WizardPageStruttura.Size = New System.Drawing.Size(1074, 476)
        '
        'tblPulsanti
        '
        Me.tblPulsanti.AutoSize = True
        Me.tblPulsanti.ColumnCount = 4
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaSX, 0, 1)
        Me.tblPulsanti.Controls.Add(Me.TableLayoutPanel1, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaDX, 3, 1)
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 1)
        Me.tblPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblPulsanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tblPulsanti.Location = New System.Drawing.Point(0, 606)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 3
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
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
        Me.btnFrecciaSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFrecciaSX.Symbol = ChrW(&HF053)
        Me.btnFrecciaSX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaSX.TabIndex = 12
        Me.btnFrecciaSX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnFrecciaSX.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSalvaENuovo, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(774, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(281, 54)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.Location = New System.Drawing.Point(143, 3)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(135, 48)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 7
        Me.btnAvanti.Text = "Avanti <br/><font color=""#3F3F3F"">Calcolo del camino</font>"
        Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSalvaENuovo
        '
        Me.btnSalvaENuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaENuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSalvaENuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalvaENuovo.FocusCuesEnabled = False
        Me.btnSalvaENuovo.Location = New System.Drawing.Point(3, 3)
        Me.btnSalvaENuovo.Name = "btnSalvaENuovo"
        Me.btnSalvaENuovo.Size = New System.Drawing.Size(134, 48)
        Me.btnSalvaENuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalvaENuovo.TabIndex = 13
        Me.btnSalvaENuovo.Text = "Salva e crea una nuova struttura"
        Me.btnSalvaENuovo.Visible = False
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
        Me.btnFrecciaDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'frmWizard_OCR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1088, 672)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.tblPulsanti)
        Me.Name = "frmWizard_OCR"
        Me.ShowMinimizeBox = False
        Me.Text = "Riconoscimento della struttura da un documento"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageSelezioneFile.ResumeLayout(False)
        Me.WizardPageBMP.ResumeLayout(False)
        Me.WizardPageColonne.ResumeLayout(False)
        Me.tblPulsanti.ResumeLayout(False)
        Me.tblPulsanti.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageSelezioneFile As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrWizard_OCRFormato1 As ctrWizard_OCRFormato
    Friend WithEvents WizardPageSelezionePagina As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageBMP As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageColonne As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrBMP1 As Archivi.ctrBMP
    Friend WithEvents CtrWizard_OCRColonne1 As ctrWizard_OCRColonne
    Friend WithEvents WizardPageStruttura As DevComponents.DotNetBar.WizardPage
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents btnFrecciaSX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFrecciaDX As DevComponents.DotNetBar.ButtonX
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSalvaENuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
