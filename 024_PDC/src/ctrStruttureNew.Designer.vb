<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStruttureNew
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
        Me.components = New System.ComponentModel.Container()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelStrutture = New System.Windows.Forms.Panel()
        Me.PanelStrutture_Titolo = New System.Windows.Forms.Panel()
        Me.ButtonX10 = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelFinestre = New System.Windows.Forms.Panel()
        Me.PanelFinestre_Titolo = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTopCrea = New System.Windows.Forms.Panel()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelStrutture.SuspendLayout()
        Me.PanelStrutture_Titolo.SuspendLayout()
        Me.PanelFinestre.SuspendLayout()
        Me.PanelFinestre_Titolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Controls.Add(Me.Label6)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(934, 100)
        Me.PanelTitolo.TabIndex = 27
        Me.PanelTitolo.Visible = False
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAvanti.TabIndex = 24
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(85, 33)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnIndietro.TabIndex = 25
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(341, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(255, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tutte le strutture presenti nell'edificio o nell'appartamento"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(338, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Le strutture"
        '
        'PanelStrutture
        '
        Me.PanelStrutture.Controls.Add(Me.PanelStrutture_Titolo)
        Me.PanelStrutture.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStrutture.Location = New System.Drawing.Point(0, 142)
        Me.PanelStrutture.Name = "PanelStrutture"
        Me.PanelStrutture.Size = New System.Drawing.Size(934, 55)
        Me.PanelStrutture.TabIndex = 28
        '
        'PanelStrutture_Titolo
        '
        Me.PanelStrutture_Titolo.AutoSize = True
        Me.PanelStrutture_Titolo.Controls.Add(Me.ButtonX10)
        Me.PanelStrutture_Titolo.Controls.Add(Me.Label1)
        Me.PanelStrutture_Titolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStrutture_Titolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelStrutture_Titolo.Name = "PanelStrutture_Titolo"
        Me.PanelStrutture_Titolo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelStrutture_Titolo.Size = New System.Drawing.Size(934, 54)
        Me.PanelStrutture_Titolo.TabIndex = 30
        '
        'ButtonX10
        '
        Me.ButtonX10.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX10.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX10.FocusCuesEnabled = False
        Me.ButtonX10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX10.Image = My.Resources.Resources.stella
        Me.ButtonX10.Location = New System.Drawing.Point(37, 11)
        Me.ButtonX10.Name = "ButtonX10"
        Me.ButtonX10.Size = New System.Drawing.Size(137, 35)
        Me.ButtonX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX10.TabIndex = 37
        Me.ButtonX10.Text = "Crea le strutture"
        Me.ButtonX10.Tooltip = "Avvia la procedura guidata per generare le strutture disperdenti quali pareti, pa" &
    "vimenti, soffitti, coperture e porte"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(335, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 25)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Strutture"
        Me.Label1.Visible = False
        '
        'PanelFinestre
        '
        Me.PanelFinestre.Controls.Add(Me.PanelFinestre_Titolo)
        Me.PanelFinestre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFinestre.Location = New System.Drawing.Point(0, 197)
        Me.PanelFinestre.Name = "PanelFinestre"
        Me.PanelFinestre.Size = New System.Drawing.Size(934, 543)
        Me.PanelFinestre.TabIndex = 29
        '
        'PanelFinestre_Titolo
        '
        Me.PanelFinestre_Titolo.AutoSize = True
        Me.PanelFinestre_Titolo.Controls.Add(Me.ButtonX1)
        Me.PanelFinestre_Titolo.Controls.Add(Me.Label2)
        Me.PanelFinestre_Titolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFinestre_Titolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelFinestre_Titolo.Name = "PanelFinestre_Titolo"
        Me.PanelFinestre_Titolo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelFinestre_Titolo.Size = New System.Drawing.Size(934, 54)
        Me.PanelFinestre_Titolo.TabIndex = 30
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX1.Image = My.Resources.Resources.stella
        Me.ButtonX1.Location = New System.Drawing.Point(37, 11)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(137, 35)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX1.TabIndex = 38
        Me.ButtonX1.Text = "Crea le finestre"
        Me.ButtonX1.Tooltip = "Avvia la procedura guidata per generare i serramenti"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(325, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 25)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Finestre"
        Me.Label2.Visible = False
        '
        'PanelTopCrea
        '
        Me.PanelTopCrea.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopCrea.Location = New System.Drawing.Point(0, 100)
        Me.PanelTopCrea.Name = "PanelTopCrea"
        Me.PanelTopCrea.Size = New System.Drawing.Size(934, 42)
        Me.PanelTopCrea.TabIndex = 31
        '
        'ctrStruttureNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelFinestre)
        Me.Controls.Add(Me.PanelStrutture)
        Me.Controls.Add(Me.PanelTopCrea)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrStruttureNew"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.Size = New System.Drawing.Size(954, 740)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelStrutture.ResumeLayout(False)
        Me.PanelStrutture.PerformLayout()
        Me.PanelStrutture_Titolo.ResumeLayout(False)
        Me.PanelStrutture_Titolo.PerformLayout()
        Me.PanelFinestre.ResumeLayout(False)
        Me.PanelFinestre.PerformLayout()
        Me.PanelFinestre_Titolo.ResumeLayout(False)
        Me.PanelFinestre_Titolo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelStrutture As System.Windows.Forms.Panel
    Friend WithEvents PanelStrutture_Titolo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelFinestre As System.Windows.Forms.Panel
    Friend WithEvents PanelFinestre_Titolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelTopCrea As Panel
    Friend WithEvents ButtonX10 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
End Class
