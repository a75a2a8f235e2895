<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSI_NuovoConGeneratore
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelCircuitoH = New System.Windows.Forms.Panel()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.PanelServizio = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelTerminale = New System.Windows.Forms.Panel()
        Me.PanelTerminaleAriaCanalizzata = New System.Windows.Forms.Panel()
        Me.chkTuttaria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAriaprimaria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIdro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkACS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRaff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRisc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelCircuitoW = New System.Windows.Forms.Panel()
        Me.PanelCircuitoC = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelServizio.SuspendLayout()
        Me.PanelTerminale.SuspendLayout()
        Me.PanelTerminaleAriaCanalizzata.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Cancel_Button.Location = New System.Drawing.Point(796, 544)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 33)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        '
        'PanelCircuitoH
        '
        Me.PanelCircuitoH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelCircuitoH.Location = New System.Drawing.Point(12, 12)
        Me.PanelCircuitoH.Name = "PanelCircuitoH"
        Me.PanelCircuitoH.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelCircuitoH.Size = New System.Drawing.Size(861, 526)
        Me.PanelCircuitoH.TabIndex = 1
        Me.PanelCircuitoH.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(3, 3)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(100, 28)
        Me.btnIndietro.TabIndex = 2
        Me.btnIndietro.Text = "<<"
        Me.btnIndietro.UseVisualStyleBackColor = False
        '
        'btnAvanti
        '
        Me.btnAvanti.Enabled = False
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(109, 3)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(100, 28)
        Me.btnAvanti.TabIndex = 2
        Me.btnAvanti.Text = ">>"
        Me.btnAvanti.UseVisualStyleBackColor = False
        '
        'PanelServizio
        '
        Me.PanelServizio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelServizio.Controls.Add(Me.Label5)
        Me.PanelServizio.Controls.Add(Me.Label4)
        Me.PanelServizio.Controls.Add(Me.PanelTerminale)
        Me.PanelServizio.Controls.Add(Me.Label1)
        Me.PanelServizio.Controls.Add(Me.chkACS)
        Me.PanelServizio.Controls.Add(Me.chkRaff)
        Me.PanelServizio.Controls.Add(Me.chkRisc)
        Me.PanelServizio.Controls.Add(Me.PictureBox1)
        Me.PanelServizio.Location = New System.Drawing.Point(12, 12)
        Me.PanelServizio.Name = "PanelServizio"
        Me.PanelServizio.Size = New System.Drawing.Size(861, 526)
        Me.PanelServizio.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(35, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(302, 19)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Aggiungi uno o più circuiti all'impianto esistente"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 24.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(31, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(309, 45)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Aggiungi un circuito"
        '
        'PanelTerminale
        '
        Me.PanelTerminale.Controls.Add(Me.PanelTerminaleAriaCanalizzata)
        Me.PanelTerminale.Controls.Add(Me.Label2)
        Me.PanelTerminale.Controls.Add(Me.chkAria)
        Me.PanelTerminale.Controls.Add(Me.chkDiretto)
        Me.PanelTerminale.Controls.Add(Me.chkIdro)
        Me.PanelTerminale.Location = New System.Drawing.Point(18, 305)
        Me.PanelTerminale.Name = "PanelTerminale"
        Me.PanelTerminale.Size = New System.Drawing.Size(480, 217)
        Me.PanelTerminale.TabIndex = 6
        '
        'PanelTerminaleAriaCanalizzata
        '
        Me.PanelTerminaleAriaCanalizzata.Controls.Add(Me.chkTuttaria)
        Me.PanelTerminaleAriaCanalizzata.Controls.Add(Me.chkAriaprimaria)
        Me.PanelTerminaleAriaCanalizzata.Location = New System.Drawing.Point(42, 131)
        Me.PanelTerminaleAriaCanalizzata.Name = "PanelTerminaleAriaCanalizzata"
        Me.PanelTerminaleAriaCanalizzata.Size = New System.Drawing.Size(368, 70)
        Me.PanelTerminaleAriaCanalizzata.TabIndex = 7
        Me.PanelTerminaleAriaCanalizzata.Visible = False
        '
        'chkTuttaria
        '
        Me.chkTuttaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTuttaria.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkTuttaria.Checked = True
        Me.chkTuttaria.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuttaria.CheckValue = "Y"
        Me.chkTuttaria.FocusCuesEnabled = False
        Me.chkTuttaria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkTuttaria.Location = New System.Drawing.Point(27, 33)
        Me.chkTuttaria.Name = "chkTuttaria"
        Me.chkTuttaria.Size = New System.Drawing.Size(318, 23)
        Me.chkTuttaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTuttaria.TabIndex = 6
        Me.chkTuttaria.Text = "A tutt'aria"
        '
        'chkAriaprimaria
        '
        Me.chkAriaprimaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAriaprimaria.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAriaprimaria.FocusCuesEnabled = False
        Me.chkAriaprimaria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAriaprimaria.Location = New System.Drawing.Point(27, 4)
        Me.chkAriaprimaria.Name = "chkAriaprimaria"
        Me.chkAriaprimaria.Size = New System.Drawing.Size(318, 23)
        Me.chkAriaprimaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAriaprimaria.TabIndex = 6
        Me.chkAriaprimaria.Text = "Ad aria primaria"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label2.Location = New System.Drawing.Point(16, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Seleziona il tipo di terminale"
        Me.Label2.Visible = False
        '
        'chkAria
        '
        Me.chkAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAria.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAria.FocusCuesEnabled = False
        Me.chkAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAria.Location = New System.Drawing.Point(45, 106)
        Me.chkAria.Name = "chkAria"
        Me.chkAria.Size = New System.Drawing.Size(318, 23)
        Me.chkAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAria.TabIndex = 2
        Me.chkAria.Text = "Ad aria canalizzata"
        Me.chkAria.Visible = False
        '
        'chkDiretto
        '
        Me.chkDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiretto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkDiretto.FocusCuesEnabled = False
        Me.chkDiretto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkDiretto.Location = New System.Drawing.Point(45, 77)
        Me.chkDiretto.Name = "chkDiretto"
        Me.chkDiretto.Size = New System.Drawing.Size(318, 23)
        Me.chkDiretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkDiretto.TabIndex = 3
        Me.chkDiretto.Text = "Diretto"
        Me.chkDiretto.Visible = False
        '
        'chkIdro
        '
        Me.chkIdro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdro.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkIdro.FocusCuesEnabled = False
        Me.chkIdro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIdro.Location = New System.Drawing.Point(45, 48)
        Me.chkIdro.Name = "chkIdro"
        Me.chkIdro.Size = New System.Drawing.Size(408, 23)
        Me.chkIdro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIdro.TabIndex = 4
        Me.chkIdro.Text = "Terminali ad acqua (ad esempio radiatori, ventilconvettori...)"
        Me.chkIdro.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label1.Location = New System.Drawing.Point(34, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(182, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Seleziona il servizio "
        '
        'chkACS
        '
        Me.chkACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkACS.FocusCuesEnabled = False
        Me.chkACS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkACS.Location = New System.Drawing.Point(63, 225)
        Me.chkACS.Name = "chkACS"
        Me.chkACS.Size = New System.Drawing.Size(318, 23)
        Me.chkACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkACS.TabIndex = 0
        Me.chkACS.Text = "Acqua calda sanitaria"
        '
        'chkRaff
        '
        Me.chkRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRaff.FocusCuesEnabled = False
        Me.chkRaff.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRaff.Location = New System.Drawing.Point(63, 254)
        Me.chkRaff.Name = "chkRaff"
        Me.chkRaff.Size = New System.Drawing.Size(318, 23)
        Me.chkRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRaff.TabIndex = 0
        Me.chkRaff.Text = "Raffrescamento"
        '
        'chkRisc
        '
        Me.chkRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRisc.FocusCuesEnabled = False
        Me.chkRisc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRisc.Location = New System.Drawing.Point(63, 196)
        Me.chkRisc.Name = "chkRisc"
        Me.chkRisc.Size = New System.Drawing.Size(318, 23)
        Me.chkRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRisc.TabIndex = 0
        Me.chkRisc.Text = "Riscaldamento"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.nuovocircutio
        Me.PictureBox1.Location = New System.Drawing.Point(513, 33)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(314, 430)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'PanelCircuitoW
        '
        Me.PanelCircuitoW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelCircuitoW.Location = New System.Drawing.Point(12, 12)
        Me.PanelCircuitoW.Name = "PanelCircuitoW"
        Me.PanelCircuitoW.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelCircuitoW.Size = New System.Drawing.Size(861, 526)
        Me.PanelCircuitoW.TabIndex = 3
        Me.PanelCircuitoW.Visible = False
        '
        'PanelCircuitoC
        '
        Me.PanelCircuitoC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelCircuitoC.Location = New System.Drawing.Point(12, 12)
        Me.PanelCircuitoC.Name = "PanelCircuitoC"
        Me.PanelCircuitoC.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelCircuitoC.Size = New System.Drawing.Size(861, 526)
        Me.PanelCircuitoC.TabIndex = 4
        Me.PanelCircuitoC.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(337, 543)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(212, 34)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'frmSI_NuovoConGeneratore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(886, 580)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.PanelServizio)
        Me.Controls.Add(Me.PanelCircuitoC)
        Me.Controls.Add(Me.PanelCircuitoW)
        Me.Controls.Add(Me.PanelCircuitoH)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSI_NuovoConGeneratore"
        Me.Text = "Crea un nuovo circuito"
        Me.PanelServizio.ResumeLayout(False)
        Me.PanelServizio.PerformLayout()
        Me.PanelTerminale.ResumeLayout(False)
        Me.PanelTerminale.PerformLayout()
        Me.PanelTerminaleAriaCanalizzata.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Cancel_Button As Button
    Friend WithEvents PanelCircuitoH As Panel
    Friend WithEvents btnIndietro As Button
    Friend WithEvents btnAvanti As Button
    Friend WithEvents PanelServizio As Panel
    Friend WithEvents chkACS As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRaff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRisc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents chkAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelTerminale As Panel
    Friend WithEvents PanelTerminaleAriaCanalizzata As Panel
    Friend WithEvents chkTuttaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAriaprimaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelCircuitoW As Panel
    Friend WithEvents PanelCircuitoC As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
