<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_OCRColonne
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
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.panelRiga = New System.Windows.Forms.Panel()
        Me.PictureBoxRiga = New System.Windows.Forms.PictureBox()
        Me.PanelCombo = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.cmbModelli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnAggiorna = New DevComponents.DotNetBar.ButtonX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.PanelDescrizione = New System.Windows.Forms.TableLayoutPanel()
        Me.tblImporta = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressImporta = New DevComponents.DotNetBar.Controls.CircularProgress()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGriglia.SuspendLayout()
        Me.panelRiga.SuspendLayout()
        CType(Me.PictureBoxRiga, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCombo.SuspendLayout()
        Me.PanelDescrizione.SuspendLayout()
        Me.tblImporta.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 70)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridControl1.Size = New System.Drawing.Size(515, 261)
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.Text = "GridControl1"
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.GridControl1.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.GridControl1.ThemeStyle.VerticalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        '
        'PanelGriglia
        '
        Me.PanelGriglia.Controls.Add(Me.GridControl1)
        Me.PanelGriglia.Controls.Add(Me.panelRiga)
        Me.PanelGriglia.Controls.Add(Me.PanelCombo)
        Me.PanelGriglia.Location = New System.Drawing.Point(205, 161)
        Me.PanelGriglia.Name = "PanelGriglia"
        Me.PanelGriglia.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.PanelGriglia.Size = New System.Drawing.Size(515, 334)
        Me.PanelGriglia.TabIndex = 2
        '
        'panelRiga
        '
        Me.panelRiga.Controls.Add(Me.PictureBoxRiga)
        Me.panelRiga.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelRiga.Location = New System.Drawing.Point(0, 30)
        Me.panelRiga.Name = "panelRiga"
        Me.panelRiga.Size = New System.Drawing.Size(515, 40)
        Me.panelRiga.TabIndex = 4
        '
        'PictureBoxRiga
        '
        Me.PictureBoxRiga.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBoxRiga.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxRiga.Name = "PictureBoxRiga"
        Me.PictureBoxRiga.Size = New System.Drawing.Size(487, 40)
        Me.PictureBoxRiga.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxRiga.TabIndex = 3
        Me.PictureBoxRiga.TabStop = False
        '
        'PanelCombo
        '
        Me.PanelCombo.Controls.Add(Me.LabelX1)
        Me.PanelCombo.Controls.Add(Me.cmbModelli)
        Me.PanelCombo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCombo.Location = New System.Drawing.Point(0, 0)
        Me.PanelCombo.Name = "PanelCombo"
        Me.PanelCombo.Size = New System.Drawing.Size(515, 30)
        Me.PanelCombo.TabIndex = 5
        '
        'LabelX1
        '
        Me.LabelX1.AutoSize = True
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(3, 6)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(189, 20)
        Me.LabelX1.TabIndex = 23
        Me.LabelX1.Text = "Carica l'intestazione da modello"
        '
        'cmbModelli
        '
        Me.cmbModelli.DisplayMember = "Text"
        Me.cmbModelli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbModelli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModelli.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbModelli.ForeColor = System.Drawing.Color.Black
        Me.cmbModelli.FormattingEnabled = True
        Me.cmbModelli.IntegralHeight = False
        Me.cmbModelli.ItemHeight = 19
        Me.cmbModelli.Location = New System.Drawing.Point(215, 4)
        Me.cmbModelli.Name = "cmbModelli"
        Me.cmbModelli.Size = New System.Drawing.Size(258, 25)
        Me.cmbModelli.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbModelli.TabIndex = 0
        '
        'btnAggiorna
        '
        Me.btnAggiorna.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiorna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAggiorna.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnAggiorna.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.btnAggiorna.Location = New System.Drawing.Point(685, 3)
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.Size = New System.Drawing.Size(32, 23)
        Me.btnAggiorna.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnAggiorna.TabIndex = 2
        Me.btnAggiorna.Tooltip = "Ripeti l'analisi dell' immagine"
        '
        'lblDescrizione
        '
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Location = New System.Drawing.Point(3, 3)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(100, 23)
        Me.lblDescrizione.TabIndex = 22
        Me.lblDescrizione.Text = "Titolo"
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.AutoSize = True
        Me.PanelDescrizione.ColumnCount = 2
        Me.PanelDescrizione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelDescrizione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelDescrizione.Controls.Add(Me.lblDescrizione, 0, 0)
        Me.PanelDescrizione.Controls.Add(Me.btnAggiorna, 1, 0)
        Me.PanelDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDescrizione.Location = New System.Drawing.Point(0, 0)
        Me.PanelDescrizione.Name = "PanelDescrizione"
        Me.PanelDescrizione.RowCount = 1
        Me.PanelDescrizione.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelDescrizione.Size = New System.Drawing.Size(720, 29)
        Me.PanelDescrizione.TabIndex = 9
        '
        'tblImporta
        '
        Me.tblImporta.ColumnCount = 3
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblImporta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblImporta.Controls.Add(Me.ProgressImporta, 1, 1)
        Me.tblImporta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblImporta.Location = New System.Drawing.Point(0, 29)
        Me.tblImporta.Name = "tblImporta"
        Me.tblImporta.RowCount = 3
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblImporta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tblImporta.Size = New System.Drawing.Size(720, 466)
        Me.tblImporta.TabIndex = 11
        '
        'ProgressImporta
        '
        Me.ProgressImporta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ProgressImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressImporta.Location = New System.Drawing.Point(260, 107)
        Me.ProgressImporta.Name = "ProgressImporta"
        Me.ProgressImporta.Size = New System.Drawing.Size(200, 200)
        Me.ProgressImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressImporta.TabIndex = 0
        Me.ProgressImporta.UseWaitCursor = True
        Me.ProgressImporta.Value = 100
        '
        'ctrWizard_OCRColonne
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGriglia)
        Me.Controls.Add(Me.tblImporta)
        Me.Controls.Add(Me.PanelDescrizione)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "ctrWizard_OCRColonne"
        Me.Size = New System.Drawing.Size(720, 495)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGriglia.ResumeLayout(False)
        Me.panelRiga.ResumeLayout(False)
        CType(Me.PictureBoxRiga, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCombo.ResumeLayout(False)
        Me.PanelCombo.PerformLayout()
        Me.PanelDescrizione.ResumeLayout(False)
        Me.tblImporta.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents btnAggiorna As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PictureBoxRiga As System.Windows.Forms.PictureBox
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelDescrizione As System.Windows.Forms.TableLayoutPanel
    Private WithEvents tblImporta As System.Windows.Forms.TableLayoutPanel
    Private WithEvents ProgressImporta As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents panelRiga As System.Windows.Forms.Panel
    Friend WithEvents PanelCombo As System.Windows.Forms.Panel
    Friend WithEvents cmbModelli As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents LabelX1 As DevComponents.DotNetBar.LabelX

End Class
