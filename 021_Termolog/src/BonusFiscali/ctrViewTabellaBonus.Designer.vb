Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrViewTabellaBonus
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelBeneficiari = New System.Windows.Forms.Panel()
        Me.txtBeneficiari = New DevComponents.DotNetBar.LabelX()
        Me.lblBeneficiari = New DevComponents.DotNetBar.LabelX()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.txtNomeNote = New DevComponents.DotNetBar.LabelX()
        Me.txtNome = New DevComponents.DotNetBar.LabelX()
        Me.PanelSpesa = New System.Windows.Forms.Panel()
        Me.txtSpesa = New DevComponents.DotNetBar.LabelX()
        Me.PanelPerc = New System.Windows.Forms.Panel()
        Me.txtPerc = New DevComponents.DotNetBar.LabelX()
        Me.txtRientro = New DevComponents.DotNetBar.LabelX()
        Me.PanelCessione = New System.Windows.Forms.Panel()
        Me.txtCredito = New DevComponents.DotNetBar.LabelX()
        Me.txtCreditoNote = New DevComponents.DotNetBar.LabelX()
        Me.lblCredito = New DevComponents.DotNetBar.LabelX()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrev = New DevComponents.DotNetBar.ButtonX()
        Me.PanelScade = New System.Windows.Forms.Panel()
        Me.txtScadenza = New DevComponents.DotNetBar.LabelX()
        Me.txtScadenzaNote = New DevComponents.DotNetBar.LabelX()
        Me.lblScadenza = New DevComponents.DotNetBar.LabelX()
        Me.LabelItem7 = New DevComponents.DotNetBar.LabelItem()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelBeneficiari.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.PanelSpesa.SuspendLayout()
        Me.PanelPerc.SuspendLayout()
        Me.PanelCessione.SuspendLayout()
        Me.PanelScade.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelBeneficiari, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelNome, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSpesa, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPerc, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCessione, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNext, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrev, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelScade, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1300, 85)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PanelBeneficiari
        '
        Me.PanelBeneficiari.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.PanelBeneficiari.Controls.Add(Me.txtBeneficiari)
        Me.PanelBeneficiari.Controls.Add(Me.lblBeneficiari)
        Me.PanelBeneficiari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBeneficiari.Location = New System.Drawing.Point(461, 0)
        Me.PanelBeneficiari.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelBeneficiari.Name = "PanelBeneficiari"
        Me.PanelBeneficiari.Size = New System.Drawing.Size(258, 85)
        Me.PanelBeneficiari.TabIndex = 16
        '
        'txtBeneficiari
        '
        '
        '
        '
        Me.txtBeneficiari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBeneficiari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBeneficiari.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeneficiari.ForeColor = System.Drawing.Color.White
        Me.txtBeneficiari.Location = New System.Drawing.Point(0, 20)
        Me.txtBeneficiari.Margin = New System.Windows.Forms.Padding(0)
        Me.txtBeneficiari.Name = "txtBeneficiari"
        Me.txtBeneficiari.PaddingLeft = 5
        Me.txtBeneficiari.Size = New System.Drawing.Size(258, 65)
        Me.txtBeneficiari.TabIndex = 7
        Me.txtBeneficiari.Text = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
        Me.txtBeneficiari.WordWrap = True
        '
        'lblBeneficiari
        '
        '
        '
        '
        Me.lblBeneficiari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBeneficiari.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBeneficiari.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeneficiari.ForeColor = System.Drawing.Color.White
        Me.lblBeneficiari.Location = New System.Drawing.Point(0, 0)
        Me.lblBeneficiari.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBeneficiari.Name = "lblBeneficiari"
        Me.lblBeneficiari.Size = New System.Drawing.Size(258, 20)
        Me.lblBeneficiari.TabIndex = 5
        Me.lblBeneficiari.Text = "Beneficiari"
        Me.lblBeneficiari.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'PanelNome
        '
        Me.PanelNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(164, Byte), Integer))
        Me.PanelNome.Controls.Add(Me.txtNomeNote)
        Me.PanelNome.Controls.Add(Me.txtNome)
        Me.PanelNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNome.Location = New System.Drawing.Point(21, 0)
        Me.PanelNome.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelNome.Name = "PanelNome"
        Me.PanelNome.Size = New System.Drawing.Size(438, 85)
        Me.PanelNome.TabIndex = 15
        '
        'txtNomeNote
        '
        '
        '
        '
        Me.txtNomeNote.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNomeNote.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeNote.ForeColor = System.Drawing.Color.White
        Me.txtNomeNote.Location = New System.Drawing.Point(0, 38)
        Me.txtNomeNote.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNomeNote.Name = "txtNomeNote"
        Me.txtNomeNote.PaddingLeft = 5
        Me.txtNomeNote.Size = New System.Drawing.Size(438, 47)
        Me.txtNomeNote.TabIndex = 7
        Me.txtNomeNote.Text = "Isolamento termico sulle su parti comuni con incidenza superiore al 25% e qualità " &
    "dell’involucro media"
        Me.txtNomeNote.TextLineAlignment = System.Drawing.StringAlignment.[Near]
        Me.txtNomeNote.WordWrap = True
        '
        'txtNome
        '
        '
        '
        '
        Me.txtNome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtNome.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.ForeColor = System.Drawing.Color.White
        Me.txtNome.Location = New System.Drawing.Point(0, 0)
        Me.txtNome.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PaddingLeft = 5
        Me.txtNome.Size = New System.Drawing.Size(438, 38)
        Me.txtNome.TabIndex = 6
        Me.txtNome.Text = "EcoBonus condomini"
        Me.txtNome.TextLineAlignment = System.Drawing.StringAlignment.Far
        '
        'PanelSpesa
        '
        Me.PanelSpesa.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(164, Byte), Integer))
        Me.PanelSpesa.Controls.Add(Me.txtSpesa)
        Me.PanelSpesa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSpesa.Location = New System.Drawing.Point(1121, 0)
        Me.PanelSpesa.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelSpesa.Name = "PanelSpesa"
        Me.PanelSpesa.Size = New System.Drawing.Size(158, 85)
        Me.PanelSpesa.TabIndex = 14
        '
        'txtSpesa
        '
        '
        '
        '
        Me.txtSpesa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSpesa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSpesa.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpesa.ForeColor = System.Drawing.Color.White
        Me.txtSpesa.Location = New System.Drawing.Point(0, 0)
        Me.txtSpesa.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSpesa.Name = "txtSpesa"
        Me.txtSpesa.PaddingLeft = 5
        Me.txtSpesa.Size = New System.Drawing.Size(158, 85)
        Me.txtSpesa.TabIndex = 6
        Me.txtSpesa.Text = "Detrazione massima<br/><b> € 60.000 per UI</b>"
        Me.txtSpesa.WordWrap = True
        '
        'PanelPerc
        '
        Me.PanelPerc.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PanelPerc.Controls.Add(Me.txtPerc)
        Me.PanelPerc.Controls.Add(Me.txtRientro)
        Me.PanelPerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPerc.Location = New System.Drawing.Point(1011, 0)
        Me.PanelPerc.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelPerc.Name = "PanelPerc"
        Me.PanelPerc.Size = New System.Drawing.Size(108, 85)
        Me.PanelPerc.TabIndex = 13
        '
        'txtPerc
        '
        '
        '
        '
        Me.txtPerc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPerc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPerc.Font = New System.Drawing.Font("Arial", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerc.ForeColor = System.Drawing.Color.White
        Me.txtPerc.Location = New System.Drawing.Point(0, 0)
        Me.txtPerc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPerc.Name = "txtPerc"
        Me.txtPerc.Size = New System.Drawing.Size(108, 55)
        Me.txtPerc.TabIndex = 5
        Me.txtPerc.Text = "50%"
        Me.txtPerc.TextAlignment = System.Drawing.StringAlignment.Center
        Me.txtPerc.TextLineAlignment = System.Drawing.StringAlignment.Far
        '
        'txtRientro
        '
        '
        '
        '
        Me.txtRientro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRientro.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtRientro.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRientro.ForeColor = System.Drawing.Color.White
        Me.txtRientro.Location = New System.Drawing.Point(0, 55)
        Me.txtRientro.Margin = New System.Windows.Forms.Padding(0)
        Me.txtRientro.Name = "txtRientro"
        Me.txtRientro.Size = New System.Drawing.Size(108, 30)
        Me.txtRientro.TabIndex = 6
        Me.txtRientro.Text = "10 anni"
        Me.txtRientro.TextAlignment = System.Drawing.StringAlignment.Center
        Me.txtRientro.TextLineAlignment = System.Drawing.StringAlignment.[Near]
        '
        'PanelCessione
        '
        Me.PanelCessione.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(164, Byte), Integer))
        Me.PanelCessione.Controls.Add(Me.txtCredito)
        Me.PanelCessione.Controls.Add(Me.txtCreditoNote)
        Me.PanelCessione.Controls.Add(Me.lblCredito)
        Me.PanelCessione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCessione.Location = New System.Drawing.Point(721, 0)
        Me.PanelCessione.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelCessione.Name = "PanelCessione"
        Me.PanelCessione.Size = New System.Drawing.Size(138, 85)
        Me.PanelCessione.TabIndex = 12
        '
        'txtCredito
        '
        '
        '
        '
        Me.txtCredito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCredito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCredito.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCredito.ForeColor = System.Drawing.Color.White
        Me.txtCredito.Location = New System.Drawing.Point(0, 20)
        Me.txtCredito.Margin = New System.Windows.Forms.Padding(0)
        Me.txtCredito.Name = "txtCredito"
        Me.txtCredito.Size = New System.Drawing.Size(138, 30)
        Me.txtCredito.TabIndex = 6
        Me.txtCredito.Text = "SI"
        Me.txtCredito.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'txtCreditoNote
        '
        '
        '
        '
        Me.txtCreditoNote.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCreditoNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtCreditoNote.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditoNote.ForeColor = System.Drawing.Color.White
        Me.txtCreditoNote.Location = New System.Drawing.Point(0, 50)
        Me.txtCreditoNote.Margin = New System.Windows.Forms.Padding(0)
        Me.txtCreditoNote.Name = "txtCreditoNote"
        Me.txtCreditoNote.PaddingLeft = 5
        Me.txtCreditoNote.PaddingRight = 5
        Me.txtCreditoNote.Size = New System.Drawing.Size(138, 35)
        Me.txtCreditoNote.TabIndex = 7
        Me.txtCreditoNote.Text = "solo parti comuni"
        Me.txtCreditoNote.TextLineAlignment = System.Drawing.StringAlignment.[Near]
        Me.txtCreditoNote.WordWrap = True
        '
        'lblCredito
        '
        '
        '
        '
        Me.lblCredito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCredito.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCredito.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredito.ForeColor = System.Drawing.Color.White
        Me.lblCredito.Location = New System.Drawing.Point(0, 0)
        Me.lblCredito.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCredito.Name = "lblCredito"
        Me.lblCredito.Size = New System.Drawing.Size(138, 20)
        Me.lblCredito.TabIndex = 5
        Me.lblCredito.Text = "Cessione del credito"
        Me.lblCredito.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNext.Location = New System.Drawing.Point(1280, 0)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(20, 85)
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = ">"
        '
        'btnPrev
        '
        Me.btnPrev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrev.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnPrev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrev.Location = New System.Drawing.Point(0, 0)
        Me.btnPrev.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(20, 85)
        Me.btnPrev.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Text = "<"
        '
        'PanelScade
        '
        Me.PanelScade.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.PanelScade.Controls.Add(Me.txtScadenza)
        Me.PanelScade.Controls.Add(Me.txtScadenzaNote)
        Me.PanelScade.Controls.Add(Me.lblScadenza)
        Me.PanelScade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelScade.Location = New System.Drawing.Point(861, 0)
        Me.PanelScade.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.PanelScade.Name = "PanelScade"
        Me.PanelScade.Size = New System.Drawing.Size(148, 85)
        Me.PanelScade.TabIndex = 10
        '
        'txtScadenza
        '
        '
        '
        '
        Me.txtScadenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtScadenza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtScadenza.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScadenza.ForeColor = System.Drawing.Color.White
        Me.txtScadenza.Location = New System.Drawing.Point(0, 20)
        Me.txtScadenza.Margin = New System.Windows.Forms.Padding(0)
        Me.txtScadenza.Name = "txtScadenza"
        Me.txtScadenza.Size = New System.Drawing.Size(148, 30)
        Me.txtScadenza.TabIndex = 6
        Me.txtScadenza.Text = "31/12/2020"
        Me.txtScadenza.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'txtScadenzaNote
        '
        '
        '
        '
        Me.txtScadenzaNote.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtScadenzaNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtScadenzaNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScadenzaNote.ForeColor = System.Drawing.Color.White
        Me.txtScadenzaNote.Location = New System.Drawing.Point(0, 50)
        Me.txtScadenzaNote.Margin = New System.Windows.Forms.Padding(0)
        Me.txtScadenzaNote.Name = "txtScadenzaNote"
        Me.txtScadenzaNote.PaddingLeft = 5
        Me.txtScadenzaNote.Size = New System.Drawing.Size(148, 35)
        Me.txtScadenzaNote.TabIndex = 7
        Me.txtScadenzaNote.Text = "31/12/2021 per interventi su parti comuni"
        Me.txtScadenzaNote.TextLineAlignment = System.Drawing.StringAlignment.[Near]
        Me.txtScadenzaNote.WordWrap = True
        '
        'lblScadenza
        '
        '
        '
        '
        Me.lblScadenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblScadenza.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblScadenza.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScadenza.ForeColor = System.Drawing.Color.White
        Me.lblScadenza.Location = New System.Drawing.Point(0, 0)
        Me.lblScadenza.Margin = New System.Windows.Forms.Padding(0)
        Me.lblScadenza.Name = "lblScadenza"
        Me.lblScadenza.Size = New System.Drawing.Size(148, 20)
        Me.lblScadenza.TabIndex = 5
        Me.lblScadenza.Text = "Scadenza"
        Me.lblScadenza.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelItem7
        '
        Me.LabelItem7.Name = "LabelItem7"
        Me.LabelItem7.Text = "Solo involucro"
        '
        'ctrViewTabellaBonus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrViewTabellaBonus"
        Me.Size = New System.Drawing.Size(1300, 85)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelBeneficiari.ResumeLayout(False)
        Me.PanelNome.ResumeLayout(False)
        Me.PanelSpesa.ResumeLayout(False)
        Me.PanelPerc.ResumeLayout(False)
        Me.PanelCessione.ResumeLayout(False)
        Me.PanelScade.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelItem7 As DevComponents.DotNetBar.LabelItem
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnPrev As DevComponents.DotNetBar.ButtonX
    Private WithEvents PanelScade As Panel
    Private WithEvents lblScadenza As DevComponents.DotNetBar.LabelX
    Private WithEvents txtScadenza As DevComponents.DotNetBar.LabelX
    Private WithEvents txtScadenzaNote As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelCessione As Panel
    Private WithEvents txtCredito As DevComponents.DotNetBar.LabelX
    Private WithEvents txtCreditoNote As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCredito As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelPerc As Panel
    Private WithEvents txtRientro As DevComponents.DotNetBar.LabelX
    Private WithEvents txtPerc As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelSpesa As Panel
    Private WithEvents txtSpesa As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelNome As Panel
    Private WithEvents txtNome As DevComponents.DotNetBar.LabelX
    Private WithEvents txtNomeNote As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelBeneficiari As Panel
    Private WithEvents txtBeneficiari As DevComponents.DotNetBar.LabelX
    Private WithEvents lblBeneficiari As DevComponents.DotNetBar.LabelX
End Class
End Namespace
