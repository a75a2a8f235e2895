<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Terminali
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

    'Richiesto da Progettazione
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelTitolo = New System.Windows.Forms.Panel
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.CtrRadiatoriGriglia1 = New PDC.ctrRadiatoriGriglia
        Me.PanelInfo = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CtrPannelliGriglia1 = New PDC.ctrPannelliGriglia
        Me.CtrFanCoilGriglia1 = New PDC.ctrFanCoilGriglia
        Me.CtrTerminaliDiretti1 = New PDC.ctrTerminaliDiretti
        Me.PanelTitolo.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Controls.Add(Me.Label6)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(15, 15)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(1133, 100)
        Me.PanelTitolo.TabIndex = 31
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
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.Label6.Location = New System.Drawing.Point(440, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(248, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tuttei terminali presenti nell'edificio o nell'appartamento"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(437, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "I terminali di emissione"
        '
        'CtrRadiatoriGriglia1
        '
        Me.CtrRadiatoriGriglia1.BackColor = System.Drawing.Color.White
        Me.CtrRadiatoriGriglia1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRadiatoriGriglia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRadiatoriGriglia1.Location = New System.Drawing.Point(15, 152)
        Me.CtrRadiatoriGriglia1.Name = "CtrRadiatoriGriglia1"
        Me.CtrRadiatoriGriglia1.Size = New System.Drawing.Size(1133, 106)
        Me.CtrRadiatoriGriglia1.TabIndex = 174
        Me.CtrRadiatoriGriglia1.Visible = False
        '
        'PanelInfo
        '
        Me.PanelInfo.Controls.Add(Me.Label2)
        Me.PanelInfo.Controls.Add(Me.Label1)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInfo.Location = New System.Drawing.Point(15, 115)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Size = New System.Drawing.Size(1133, 37)
        Me.PanelInfo.TabIndex = 175
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Sostituisco i terminali esistenti"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inserisci i nuovi terminali"
        '
        'CtrPannelliGriglia1
        '
        Me.CtrPannelliGriglia1.BackColor = System.Drawing.Color.White
        Me.CtrPannelliGriglia1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrPannelliGriglia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrPannelliGriglia1.Location = New System.Drawing.Point(15, 258)
        Me.CtrPannelliGriglia1.Name = "CtrPannelliGriglia1"
        Me.CtrPannelliGriglia1.Size = New System.Drawing.Size(1133, 117)
        Me.CtrPannelliGriglia1.TabIndex = 176
        Me.CtrPannelliGriglia1.Visible = False
        '
        'CtrFanCoilGriglia1
        '
        Me.CtrFanCoilGriglia1.BackColor = System.Drawing.Color.White
        Me.CtrFanCoilGriglia1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrFanCoilGriglia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFanCoilGriglia1.Location = New System.Drawing.Point(15, 375)
        Me.CtrFanCoilGriglia1.Name = "CtrFanCoilGriglia1"
        Me.CtrFanCoilGriglia1.Size = New System.Drawing.Size(1133, 113)
        Me.CtrFanCoilGriglia1.TabIndex = 178
        Me.CtrFanCoilGriglia1.Visible = False
        '
        'CtrTerminaliDiretti1
        '
        Me.CtrTerminaliDiretti1.BackColor = System.Drawing.Color.White
        Me.CtrTerminaliDiretti1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTerminaliDiretti1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTerminaliDiretti1.Location = New System.Drawing.Point(15, 488)
        Me.CtrTerminaliDiretti1.Name = "CtrTerminaliDiretti1"
        Me.CtrTerminaliDiretti1.Size = New System.Drawing.Size(1133, 95)
        Me.CtrTerminaliDiretti1.TabIndex = 179
        Me.CtrTerminaliDiretti1.Visible = False
        '
        'ctrWizardImpianti_Terminali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrTerminaliDiretti1)
        Me.Controls.Add(Me.CtrFanCoilGriglia1)
        Me.Controls.Add(Me.CtrPannelliGriglia1)
        Me.Controls.Add(Me.CtrRadiatoriGriglia1)
        Me.Controls.Add(Me.PanelInfo)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Terminali"
        Me.Padding = New System.Windows.Forms.Padding(15)
        Me.Size = New System.Drawing.Size(1163, 632)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtrRadiatoriGriglia1 As PDC.ctrRadiatoriGriglia
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrPannelliGriglia1 As PDC.ctrPannelliGriglia
    Friend WithEvents CtrFanCoilGriglia1 As PDC.ctrFanCoilGriglia
    Friend WithEvents CtrTerminaliDiretti1 As PDC.ctrTerminaliDiretti

End Class
