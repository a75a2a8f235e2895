<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSelezioneAttivita
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmbCategoria = New LOGICAL_ControlliBase.Controlli.LogicalCombo(Me.components)
        Me.lblCategoria = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblScelta = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblCodice = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlAttività = New System.Windows.Forms.Panel()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbCategoria
        '
        Me.cmbCategoria.DisplayMember = "Text"
        Me.cmbCategoria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbCategoria.ForeColor = System.Drawing.Color.Black
        Me.cmbCategoria.FormattingEnabled = True
        Me.cmbCategoria.IntegralHeight = False
        Me.cmbCategoria.ItemHeight = 15
        Me.cmbCategoria.Location = New System.Drawing.Point(83, 131)
        Me.cmbCategoria.MaxDropDownItems = 10
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(514, 21)
        Me.cmbCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCategoria.TabIndex = 9
        Me.cmbCategoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblCategoria
        '
        Me.lblCategoria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCategoria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCategoria.Location = New System.Drawing.Point(3, 131)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(74, 21)
        Me.lblCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblCategoria.TabIndex = 8
        Me.lblCategoria.Text = "Categoria:"
        '
        'lblScelta
        '
        Me.lblScelta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblScelta, 2)
        Me.lblScelta.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblScelta.Location = New System.Drawing.Point(3, 3)
        Me.lblScelta.Name = "lblScelta"
        Me.lblScelta.Size = New System.Drawing.Size(594, 16)
        Me.lblScelta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblScelta.TabIndex = 10
        Me.lblScelta.Text = "Seleziona l'attività per la pratica antincendio:"
        '
        'lblCodice
        '
        Me.lblCodice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCodice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCodice.Location = New System.Drawing.Point(3, 158)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(74, 122)
        Me.lblCodice.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblCodice.TabIndex = 11
        Me.lblCodice.Text = "Codice"
        '
        'lblDescrizione
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescrizione.Location = New System.Drawing.Point(83, 158)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(514, 122)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDescrizione.TabIndex = 12
        Me.lblDescrizione.Text = "Descrizione"
        Me.lblDescrizione.WordWrap = True
        '
        'tbl
        '
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.lblScelta, 0, 0)
        Me.tbl.Controls.Add(Me.cmbCategoria, 1, 2)
        Me.tbl.Controls.Add(Me.lblCategoria, 0, 2)
        Me.tbl.Controls.Add(Me.lblCodice, 0, 3)
        Me.tbl.Controls.Add(Me.lblDescrizione, 1, 3)
        Me.tbl.Controls.Add(Me.pnlAttività, 0, 1)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 4
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Size = New System.Drawing.Size(600, 283)
        Me.tbl.TabIndex = 13
        '
        'pnlAttività
        '
        Me.tbl.SetColumnSpan(Me.pnlAttività, 2)
        Me.pnlAttività.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAttività.Location = New System.Drawing.Point(3, 25)
        Me.pnlAttività.Name = "pnlAttività"
        Me.pnlAttività.Size = New System.Drawing.Size(594, 100)
        Me.pnlAttività.TabIndex = 13
        '
        'ctrSelezioneAttivita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrSelezioneAttivita"
        Me.Size = New System.Drawing.Size(600, 283)
        Me.tbl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmbCategoria As LOGICAL_ControlliBase.Controlli.LogicalCombo
    Private WithEvents lblCategoria As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblScelta As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblCodice As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblDescrizione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents pnlAttività As Panel
End Class
