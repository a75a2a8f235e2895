<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCaricoIncendioRisultati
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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.btnStampa = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.lineLegno = New DevComponents.DotNetBar.Controls.Line()
        Me.lineIntermedi = New DevComponents.DotNetBar.Controls.Line()
        Me.lineOutput = New DevComponents.DotNetBar.Controls.Line()
        Me.txtPeso = New CompilaNumero()
        Me.txtCarbonizzazione = New CompilaNumero()
        Me.txtTempo = New CompilaNumero()
        Me.txtqf_tot = New CompilaNumero()
        Me.lblLegno = New CompilaTitolo()
        Me.txtqf_d_tot = New CompilaNumero()
        Me.lblOutput = New CompilaTitolo()
        Me.txtqf_d = New CompilaNumero()
        Me.txtqf = New CompilaNumero()
        Me.txtdelta_qn = New CompilaNumero()
        Me.txtdelta_q2 = New CompilaNumero()
        Me.cmbClasseREI = New CompilaCombo()
        Me.txtdelta_q1 = New CompilaNumero()
        Me.lblIntermedi = New CompilaTitolo()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 4
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.Controls.Add(Me.btnStampa, 2, 11)
        Me.tbl.Controls.Add(Me.lineLegno, 2, 1)
        Me.tbl.Controls.Add(Me.lineIntermedi, 1, 1)
        Me.tbl.Controls.Add(Me.lineOutput, 1, 8)
        Me.tbl.Controls.Add(Me.txtPeso, 2, 4)
        Me.tbl.Controls.Add(Me.txtCarbonizzazione, 2, 2)
        Me.tbl.Controls.Add(Me.txtTempo, 2, 3)
        Me.tbl.Controls.Add(Me.txtqf_tot, 2, 5)
        Me.tbl.Controls.Add(Me.lblLegno, 2, 0)
        Me.tbl.Controls.Add(Me.txtqf_d_tot, 1, 9)
        Me.tbl.Controls.Add(Me.lblOutput, 1, 7)
        Me.tbl.Controls.Add(Me.txtqf_d, 1, 6)
        Me.tbl.Controls.Add(Me.txtqf, 1, 5)
        Me.tbl.Controls.Add(Me.txtdelta_qn, 1, 4)
        Me.tbl.Controls.Add(Me.txtdelta_q2, 1, 3)
        Me.tbl.Controls.Add(Me.cmbClasseREI, 1, 10)
        Me.tbl.Controls.Add(Me.txtdelta_q1, 1, 2)
        Me.tbl.Controls.Add(Me.lblIntermedi, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 12
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(753, 429)
        Me.tbl.TabIndex = 1
        '
        'btnStampa
        '
        Me.btnStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStampa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnStampa.Location = New System.Drawing.Point(590, 386)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(120, 40)
        Me.btnStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStampa.TabIndex = 5
        Me.btnStampa.Text = "Stampa"
        Me.btnStampa.Tooltip = "Compila la relazione con il calcolo del carico d’incendio"
        '
        'lineLegno
        '
        Me.lineLegno.Dock = System.Windows.Forms.DockStyle.Top
        Me.lineLegno.Location = New System.Drawing.Point(375, 53)
        Me.lineLegno.Margin = New System.Windows.Forms.Padding(0)
        Me.lineLegno.Name = "lineLegno"
        Me.lineLegno.Size = New System.Drawing.Size(338, 20)
        Me.lineLegno.TabIndex = 25
        Me.lineLegno.Text = "Line1"
        '
        'lineIntermedi
        '
        Me.lineIntermedi.Dock = System.Windows.Forms.DockStyle.Top
        Me.lineIntermedi.Location = New System.Drawing.Point(37, 53)
        Me.lineIntermedi.Margin = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.lineIntermedi.Name = "lineIntermedi"
        Me.lineIntermedi.Size = New System.Drawing.Size(308, 20)
        Me.lineIntermedi.TabIndex = 24
        Me.lineIntermedi.Text = "Line1"
        '
        'lineOutput
        '
        Me.tbl.SetColumnSpan(Me.lineOutput, 2)
        Me.lineOutput.Dock = System.Windows.Forms.DockStyle.Top
        Me.lineOutput.Location = New System.Drawing.Point(37, 291)
        Me.lineOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.lineOutput.Name = "lineOutput"
        Me.lineOutput.Size = New System.Drawing.Size(676, 20)
        Me.lineOutput.TabIndex = 23
        Me.lineOutput.Text = "Line1"
        '
        'txtPeso
        '
        Me.txtPeso.AutoSize = True
        Me.txtPeso.BackColor = System.Drawing.Color.White
        Me.txtPeso.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPeso.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtPeso.ForeColor = System.Drawing.Color.Black
        Me.txtPeso.Location = New System.Drawing.Point(381, 144)
        Me.txtPeso.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Size = New System.Drawing.Size(326, 23)
        Me.txtPeso.TabIndex = 22
        '
        'txtCarbonizzazione
        '
        Me.txtCarbonizzazione.AutoSize = True
        Me.txtCarbonizzazione.BackColor = System.Drawing.Color.White
        Me.txtCarbonizzazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCarbonizzazione.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtCarbonizzazione.ForeColor = System.Drawing.Color.Black
        Me.txtCarbonizzazione.Location = New System.Drawing.Point(381, 78)
        Me.txtCarbonizzazione.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtCarbonizzazione.Name = "txtCarbonizzazione"
        Me.txtCarbonizzazione.Size = New System.Drawing.Size(326, 23)
        Me.txtCarbonizzazione.TabIndex = 21
        '
        'txtTempo
        '
        Me.txtTempo.AutoSize = True
        Me.txtTempo.BackColor = System.Drawing.Color.White
        Me.txtTempo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTempo.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtTempo.ForeColor = System.Drawing.Color.Black
        Me.txtTempo.Location = New System.Drawing.Point(381, 111)
        Me.txtTempo.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtTempo.Name = "txtTempo"
        Me.txtTempo.Size = New System.Drawing.Size(326, 23)
        Me.txtTempo.TabIndex = 20
        '
        'txtqf_tot
        '
        Me.txtqf_tot.AutoSize = True
        Me.txtqf_tot.BackColor = System.Drawing.Color.White
        Me.txtqf_tot.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtqf_tot.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtqf_tot.ForeColor = System.Drawing.Color.Black
        Me.txtqf_tot.Location = New System.Drawing.Point(381, 177)
        Me.txtqf_tot.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtqf_tot.Name = "txtqf_tot"
        Me.txtqf_tot.Size = New System.Drawing.Size(326, 23)
        Me.txtqf_tot.TabIndex = 19
        '
        'lblLegno
        '
        Me.lblLegno.AutoSize = True
        Me.lblLegno.BackColor = System.Drawing.Color.White
        Me.lblLegno.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLegno.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblLegno.ForeColor = System.Drawing.Color.Black
        Me.lblLegno.Location = New System.Drawing.Point(381, 5)
        Me.lblLegno.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.lblLegno.Name = "lblLegno"
        Me.lblLegno.Size = New System.Drawing.Size(326, 43)
        Me.lblLegno.TabIndex = 16
        '
        'txtqf_d_tot
        '
        Me.txtqf_d_tot.AutoSize = True
        Me.txtqf_d_tot.BackColor = System.Drawing.Color.White
        Me.txtqf_d_tot.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtqf_d_tot.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtqf_d_tot.ForeColor = System.Drawing.Color.Black
        Me.txtqf_d_tot.Location = New System.Drawing.Point(43, 316)
        Me.txtqf_d_tot.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtqf_d_tot.Name = "txtqf_d_tot"
        Me.txtqf_d_tot.Size = New System.Drawing.Size(326, 23)
        Me.txtqf_d_tot.TabIndex = 15
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.BackColor = System.Drawing.Color.White
        Me.tbl.SetColumnSpan(Me.lblOutput, 2)
        Me.lblOutput.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOutput.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblOutput.ForeColor = System.Drawing.Color.Black
        Me.lblOutput.Location = New System.Drawing.Point(43, 243)
        Me.lblOutput.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(664, 43)
        Me.lblOutput.TabIndex = 14
        '
        'txtqf_d
        '
        Me.txtqf_d.AutoSize = True
        Me.txtqf_d.BackColor = System.Drawing.Color.White
        Me.txtqf_d.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtqf_d.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtqf_d.ForeColor = System.Drawing.Color.Black
        Me.txtqf_d.Location = New System.Drawing.Point(43, 210)
        Me.txtqf_d.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtqf_d.Name = "txtqf_d"
        Me.txtqf_d.Size = New System.Drawing.Size(326, 23)
        Me.txtqf_d.TabIndex = 13
        '
        'txtqf
        '
        Me.txtqf.AutoSize = True
        Me.txtqf.BackColor = System.Drawing.Color.White
        Me.txtqf.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtqf.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtqf.ForeColor = System.Drawing.Color.Black
        Me.txtqf.Location = New System.Drawing.Point(43, 177)
        Me.txtqf.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtqf.Name = "txtqf"
        Me.txtqf.Size = New System.Drawing.Size(326, 23)
        Me.txtqf.TabIndex = 12
        '
        'txtdelta_qn
        '
        Me.txtdelta_qn.AutoSize = True
        Me.txtdelta_qn.BackColor = System.Drawing.Color.White
        Me.txtdelta_qn.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtdelta_qn.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtdelta_qn.ForeColor = System.Drawing.Color.Black
        Me.txtdelta_qn.Location = New System.Drawing.Point(43, 144)
        Me.txtdelta_qn.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtdelta_qn.Name = "txtdelta_qn"
        Me.txtdelta_qn.Size = New System.Drawing.Size(326, 23)
        Me.txtdelta_qn.TabIndex = 10
        '
        'txtdelta_q2
        '
        Me.txtdelta_q2.AutoSize = True
        Me.txtdelta_q2.BackColor = System.Drawing.Color.White
        Me.txtdelta_q2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtdelta_q2.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtdelta_q2.ForeColor = System.Drawing.Color.Black
        Me.txtdelta_q2.Location = New System.Drawing.Point(43, 111)
        Me.txtdelta_q2.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtdelta_q2.Name = "txtdelta_q2"
        Me.txtdelta_q2.Size = New System.Drawing.Size(326, 23)
        Me.txtdelta_q2.TabIndex = 9
        '
        'cmbClasseREI
        '
        Me.cmbClasseREI.AutoSize = True
        Me.cmbClasseREI.BackColor = System.Drawing.Color.White
        Me.cmbClasseREI.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbClasseREI.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbClasseREI.ForeColor = System.Drawing.Color.Black
        Me.cmbClasseREI.Location = New System.Drawing.Point(43, 349)
        Me.cmbClasseREI.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbClasseREI.Name = "cmbClasseREI"
        Me.cmbClasseREI.Size = New System.Drawing.Size(326, 29)
        Me.cmbClasseREI.TabIndex = 3
        '
        'txtdelta_q1
        '
        Me.txtdelta_q1.AutoSize = True
        Me.txtdelta_q1.BackColor = System.Drawing.Color.White
        Me.txtdelta_q1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtdelta_q1.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtdelta_q1.ForeColor = System.Drawing.Color.Black
        Me.txtdelta_q1.Location = New System.Drawing.Point(43, 78)
        Me.txtdelta_q1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtdelta_q1.Name = "txtdelta_q1"
        Me.txtdelta_q1.Size = New System.Drawing.Size(326, 23)
        Me.txtdelta_q1.TabIndex = 0
        '
        'lblIntermedi
        '
        Me.lblIntermedi.AutoSize = True
        Me.lblIntermedi.BackColor = System.Drawing.Color.White
        Me.lblIntermedi.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblIntermedi.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblIntermedi.ForeColor = System.Drawing.Color.Black
        Me.lblIntermedi.Location = New System.Drawing.Point(43, 5)
        Me.lblIntermedi.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.lblIntermedi.Name = "lblIntermedi"
        Me.lblIntermedi.Size = New System.Drawing.Size(326, 43)
        Me.lblIntermedi.TabIndex = 8
        '
        'ctrCaricoIncendioRisultati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrCaricoIncendioRisultati"
        Me.Size = New System.Drawing.Size(753, 545)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents cmbClasseREI As CompilaCombo
    Private WithEvents txtdelta_q1 As CompilaNumero
    Private WithEvents txtqf_d As CompilaNumero
    Private WithEvents txtqf As CompilaNumero
    Private WithEvents txtdelta_qn As CompilaNumero
    Private WithEvents txtdelta_q2 As CompilaNumero
    Private WithEvents lblOutput As CompilaTitolo
    Private WithEvents lblIntermedi As CompilaTitolo
    Private WithEvents txtqf_d_tot As CompilaNumero
    Private WithEvents lblLegno As CompilaTitolo
    Private WithEvents txtPeso As CompilaNumero
    Private WithEvents txtCarbonizzazione As CompilaNumero
    Private WithEvents txtTempo As CompilaNumero
    Private WithEvents txtqf_tot As CompilaNumero
    Private WithEvents lineLegno As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lineIntermedi As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lineOutput As DevComponents.DotNetBar.Controls.Line
    Private WithEvents btnStampa As LOGICAL_ControlliBase.Controlli.LogicalButton
End Class
