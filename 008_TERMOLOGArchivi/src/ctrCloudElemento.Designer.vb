<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCloudElemento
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
        Me.PanelElemento = New System.Windows.Forms.Panel()
        Me.PanelElemento_Bottom = New System.Windows.Forms.Panel()
        Me.lblChiavi = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.PanelGrechina = New System.Windows.Forms.Panel()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblAutore = New System.Windows.Forms.Label()
        Me.PanelElemento_Top = New System.Windows.Forms.Panel()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.PanelModifica = New System.Windows.Forms.Panel()
        Me.PanelElimina = New System.Windows.Forms.Panel()
        Me.PanelScarica = New System.Windows.Forms.Panel()
        Me.lblnDownload = New System.Windows.Forms.Label()
        Me.lblModello = New System.Windows.Forms.Label()
        Me.lblMarca = New System.Windows.Forms.Label()
        Me.lblNomeElemento = New System.Windows.Forms.Label()
        Me.pctImmagineElemento = New System.Windows.Forms.PictureBox()
        Me.PanelElemento.SuspendLayout()
        Me.PanelElemento_Bottom.SuspendLayout()
        Me.PanelElemento_Top.SuspendLayout()
        CType(Me.pctImmagineElemento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelElemento
        '
        Me.PanelElemento.BackColor = System.Drawing.Color.White
        Me.PanelElemento.Controls.Add(Me.PanelElemento_Bottom)
        Me.PanelElemento.Controls.Add(Me.PanelElemento_Top)
        Me.PanelElemento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelElemento.Location = New System.Drawing.Point(0, 0)
        Me.PanelElemento.Name = "PanelElemento"
        Me.PanelElemento.Size = New System.Drawing.Size(1100, 549)
        Me.PanelElemento.TabIndex = 8
        '
        'PanelElemento_Bottom
        '
        Me.PanelElemento_Bottom.Controls.Add(Me.lblChiavi)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblDate)
        Me.PanelElemento_Bottom.Controls.Add(Me.PanelGrechina)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblDescrizione)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblAutore)
        Me.PanelElemento_Bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelElemento_Bottom.Location = New System.Drawing.Point(0, 230)
        Me.PanelElemento_Bottom.Name = "PanelElemento_Bottom"
        Me.PanelElemento_Bottom.Size = New System.Drawing.Size(1100, 319)
        Me.PanelElemento_Bottom.TabIndex = 3
        '
        'lblChiavi
        '
        Me.lblChiavi.AutoSize = True
        Me.lblChiavi.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblChiavi.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblChiavi.Location = New System.Drawing.Point(15, 63)
        Me.lblChiavi.Name = "lblChiavi"
        Me.lblChiavi.Size = New System.Drawing.Size(46, 17)
        Me.lblChiavi.TabIndex = 3
        Me.lblChiavi.Text = "Label3"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDate.Location = New System.Drawing.Point(15, 43)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(46, 17)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "Label3"
        '
        'PanelGrechina
        '
        Me.PanelGrechina.BackgroundImage = My.Resources.Resources.separatore
        Me.PanelGrechina.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGrechina.Location = New System.Drawing.Point(0, 0)
        Me.PanelGrechina.Name = "PanelGrechina"
        Me.PanelGrechina.Size = New System.Drawing.Size(1100, 12)
        Me.PanelGrechina.TabIndex = 2
        '
        'lblDescrizione
        '
        Me.lblDescrizione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescrizione.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblDescrizione.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescrizione.Location = New System.Drawing.Point(15, 84)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(1077, 0)
        Me.lblDescrizione.TabIndex = 1
        Me.lblDescrizione.Text = "Label3"
        '
        'lblAutore
        '
        Me.lblAutore.AutoSize = True
        Me.lblAutore.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblAutore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAutore.Location = New System.Drawing.Point(15, 23)
        Me.lblAutore.Name = "lblAutore"
        Me.lblAutore.Size = New System.Drawing.Size(46, 17)
        Me.lblAutore.TabIndex = 1
        Me.lblAutore.Text = "Label3"
        '
        'PanelElemento_Top
        '
        Me.PanelElemento_Top.Controls.Add(Me.lblTipologia)
        Me.PanelElemento_Top.Controls.Add(Me.PanelModifica)
        Me.PanelElemento_Top.Controls.Add(Me.PanelElimina)
        Me.PanelElemento_Top.Controls.Add(Me.PanelScarica)
        Me.PanelElemento_Top.Controls.Add(Me.lblnDownload)
        Me.PanelElemento_Top.Controls.Add(Me.lblModello)
        Me.PanelElemento_Top.Controls.Add(Me.lblMarca)
        Me.PanelElemento_Top.Controls.Add(Me.lblNomeElemento)
        Me.PanelElemento_Top.Controls.Add(Me.pctImmagineElemento)
        Me.PanelElemento_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelElemento_Top.Location = New System.Drawing.Point(0, 0)
        Me.PanelElemento_Top.Name = "PanelElemento_Top"
        Me.PanelElemento_Top.Size = New System.Drawing.Size(1100, 230)
        Me.PanelElemento_Top.TabIndex = 4
        '
        'lblTipologia
        '
        Me.lblTipologia.AutoSize = True
        Me.lblTipologia.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblTipologia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipologia.Location = New System.Drawing.Point(285, 52)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.Size = New System.Drawing.Size(46, 17)
        Me.lblTipologia.TabIndex = 5
        Me.lblTipologia.Text = "Label3"
        '
        'PanelModifica
        '
        Me.PanelModifica.BackColor = System.Drawing.Color.White
        Me.PanelModifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelModifica.Location = New System.Drawing.Point(569, 183)
        Me.PanelModifica.Name = "PanelModifica"
        Me.PanelModifica.Size = New System.Drawing.Size(135, 31)
        Me.PanelModifica.TabIndex = 4
        '
        'PanelElimina
        '
        Me.PanelElimina.BackColor = System.Drawing.Color.White
        Me.PanelElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelElimina.Location = New System.Drawing.Point(428, 183)
        Me.PanelElimina.Name = "PanelElimina"
        Me.PanelElimina.Size = New System.Drawing.Size(135, 31)
        Me.PanelElimina.TabIndex = 3
        '
        'PanelScarica
        '
        Me.PanelScarica.BackColor = System.Drawing.Color.White
        Me.PanelScarica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelScarica.Location = New System.Drawing.Point(287, 183)
        Me.PanelScarica.Name = "PanelScarica"
        Me.PanelScarica.Size = New System.Drawing.Size(135, 31)
        Me.PanelScarica.TabIndex = 2
        '
        'lblnDownload
        '
        Me.lblnDownload.AutoSize = True
        Me.lblnDownload.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblnDownload.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblnDownload.Location = New System.Drawing.Point(285, 103)
        Me.lblnDownload.Name = "lblnDownload"
        Me.lblnDownload.Size = New System.Drawing.Size(96, 17)
        Me.lblnDownload.TabIndex = 1
        Me.lblnDownload.Text = "n° download: 0"
        '
        'lblModello
        '
        Me.lblModello.AutoSize = True
        Me.lblModello.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblModello.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModello.Location = New System.Drawing.Point(285, 86)
        Me.lblModello.Name = "lblModello"
        Me.lblModello.Size = New System.Drawing.Size(46, 17)
        Me.lblModello.TabIndex = 1
        Me.lblModello.Text = "Label3"
        '
        'lblMarca
        '
        Me.lblMarca.AutoSize = True
        Me.lblMarca.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblMarca.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMarca.Location = New System.Drawing.Point(285, 69)
        Me.lblMarca.Name = "lblMarca"
        Me.lblMarca.Size = New System.Drawing.Size(46, 17)
        Me.lblMarca.TabIndex = 1
        Me.lblMarca.Text = "Label3"
        '
        'lblNomeElemento
        '
        Me.lblNomeElemento.AutoSize = True
        Me.lblNomeElemento.Font = New System.Drawing.Font("Segoe UI", 14.25!)
        Me.lblNomeElemento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomeElemento.Location = New System.Drawing.Point(283, 19)
        Me.lblNomeElemento.Name = "lblNomeElemento"
        Me.lblNomeElemento.Size = New System.Drawing.Size(67, 25)
        Me.lblNomeElemento.TabIndex = 1
        Me.lblNomeElemento.Text = "Label3"
        '
        'pctImmagineElemento
        '
        Me.pctImmagineElemento.BackColor = System.Drawing.Color.White
        Me.pctImmagineElemento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctImmagineElemento.Location = New System.Drawing.Point(18, 14)
        Me.pctImmagineElemento.Name = "pctImmagineElemento"
        Me.pctImmagineElemento.Size = New System.Drawing.Size(250, 200)
        Me.pctImmagineElemento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctImmagineElemento.TabIndex = 0
        Me.pctImmagineElemento.TabStop = False
        '
        'ctrCloudElemento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelElemento)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCloudElemento"
        Me.Size = New System.Drawing.Size(1100, 549)
        Me.PanelElemento.ResumeLayout(False)
        Me.PanelElemento_Bottom.ResumeLayout(False)
        Me.PanelElemento_Bottom.PerformLayout()
        Me.PanelElemento_Top.ResumeLayout(False)
        Me.PanelElemento_Top.PerformLayout()
        CType(Me.pctImmagineElemento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelElemento As Panel
    Friend WithEvents PanelElemento_Bottom As Panel
    Friend WithEvents lblChiavi As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents PanelGrechina As Panel
    Friend WithEvents lblDescrizione As Label
    Friend WithEvents lblAutore As Label
    Friend WithEvents PanelElemento_Top As Panel
    Friend WithEvents lblTipologia As Label
    Friend WithEvents PanelModifica As Panel
    Friend WithEvents PanelElimina As Panel
    Friend WithEvents PanelScarica As Panel
    Friend WithEvents lblnDownload As Label
    Friend WithEvents lblModello As Label
    Friend WithEvents lblMarca As Label
    Friend WithEvents lblNomeElemento As Label
    Friend WithEvents pctImmagineElemento As PictureBox
End Class
