<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardFinestre
    Inherits RensaTra.LogicalForm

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CtrWizard_Archetipo1 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo2 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo3 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo4 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo5 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo6 = New ArchiviUI.ctrWizard_Archetipo()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo1)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo2)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo3)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo4)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo5)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizard_Archetipo6)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(3)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(725, 361)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'CtrWizard_Archetipo1
        '
        Me.CtrWizard_Archetipo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo1.Checked = False
        Me.CtrWizard_Archetipo1.Immagine = Nothing
        Me.CtrWizard_Archetipo1.Location = New System.Drawing.Point(6, 6)
        Me.CtrWizard_Archetipo1.Name = "CtrWizard_Archetipo1"
        Me.CtrWizard_Archetipo1.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo1.SottoTitolo = "Finestra con una sola specchiatura"
        Me.CtrWizard_Archetipo1.TabIndex = 0
        Me.CtrWizard_Archetipo1.Titolo = "FINESTRA SEMPLICE"
        Me.CtrWizard_Archetipo1.Tooltip = ""
        '
        'CtrWizard_Archetipo2
        '
        Me.CtrWizard_Archetipo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo2.Checked = False
        Me.CtrWizard_Archetipo2.Immagine = Nothing
        Me.CtrWizard_Archetipo2.Location = New System.Drawing.Point(365, 6)
        Me.CtrWizard_Archetipo2.Name = "CtrWizard_Archetipo2"
        Me.CtrWizard_Archetipo2.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo2.SottoTitolo = "Finestra con due ante apribli"
        Me.CtrWizard_Archetipo2.TabIndex = 1
        Me.CtrWizard_Archetipo2.Titolo = "FINESTRA A DUE ANTE"
        Me.CtrWizard_Archetipo2.Tooltip = ""
        '
        'CtrWizard_Archetipo3
        '
        Me.CtrWizard_Archetipo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo3.Checked = False
        Me.CtrWizard_Archetipo3.Immagine = Nothing
        Me.CtrWizard_Archetipo3.Location = New System.Drawing.Point(6, 125)
        Me.CtrWizard_Archetipo3.Name = "CtrWizard_Archetipo3"
        Me.CtrWizard_Archetipo3.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo3.SottoTitolo = "Finestra con tre ante apribili"
        Me.CtrWizard_Archetipo3.TabIndex = 2
        Me.CtrWizard_Archetipo3.Titolo = "FINESTRA A TRE ANTE"
        Me.CtrWizard_Archetipo3.Tooltip = ""
        '
        'CtrWizard_Archetipo4
        '
        Me.CtrWizard_Archetipo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo4.Checked = False
        Me.CtrWizard_Archetipo4.Immagine = Nothing
        Me.CtrWizard_Archetipo4.Location = New System.Drawing.Point(365, 125)
        Me.CtrWizard_Archetipo4.Name = "CtrWizard_Archetipo4"
        Me.CtrWizard_Archetipo4.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo4.SottoTitolo = "Finestra con quattro ante apribili"
        Me.CtrWizard_Archetipo4.TabIndex = 3
        Me.CtrWizard_Archetipo4.Titolo = "FINESTRA A QUATTRO ANTE"
        Me.CtrWizard_Archetipo4.Tooltip = ""
        '
        'CtrWizard_Archetipo5
        '
        Me.CtrWizard_Archetipo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo5.Checked = False
        Me.CtrWizard_Archetipo5.Immagine = Nothing
        Me.CtrWizard_Archetipo5.Location = New System.Drawing.Point(6, 244)
        Me.CtrWizard_Archetipo5.Name = "CtrWizard_Archetipo5"
        Me.CtrWizard_Archetipo5.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo5.SottoTitolo = "Porta finestra apribile fino al pavimento"
        Me.CtrWizard_Archetipo5.TabIndex = 4
        Me.CtrWizard_Archetipo5.Titolo = "PORTA FINESTRA"
        Me.CtrWizard_Archetipo5.Tooltip = ""
        '
        'CtrWizard_Archetipo6
        '
        Me.CtrWizard_Archetipo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CtrWizard_Archetipo6.Checked = False
        Me.CtrWizard_Archetipo6.Immagine = Nothing
        Me.CtrWizard_Archetipo6.Location = New System.Drawing.Point(365, 244)
        Me.CtrWizard_Archetipo6.Name = "CtrWizard_Archetipo6"
        Me.CtrWizard_Archetipo6.Size = New System.Drawing.Size(353, 113)
        Me.CtrWizard_Archetipo6.SottoTitolo = "Finestra inserita nella copertura"
        Me.CtrWizard_Archetipo6.TabIndex = 5
        Me.CtrWizard_Archetipo6.Titolo = "LUCERNARIO"
        Me.CtrWizard_Archetipo6.Tooltip = ""
        '
        'frmWizardFinestre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 361)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizardFinestre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea una o più finestre"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents CtrWizard_Archetipo1 As ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo2 As ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo3 As ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo4 As ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo5 As ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo6 As ctrWizard_Archetipo
End Class
