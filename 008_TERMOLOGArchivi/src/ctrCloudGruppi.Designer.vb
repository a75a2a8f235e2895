<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCloudGruppi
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainerGruppi = New System.Windows.Forms.SplitContainer()
        Me.AdvTreeGruppi = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelElementiGruppo = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnGruppiNuovo = New System.Windows.Forms.Button()
        Me.btnGruppiElimina = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnGruppiApplica = New System.Windows.Forms.Button()
        Me.btnGruppoEliminaEmail = New System.Windows.Forms.Button()
        Me.btnGruppoNuovaEmail = New System.Windows.Forms.Button()
        Me.PanelGruppo_NOme = New System.Windows.Forms.Panel()
        Me.txtNomeGruppo = New System.Windows.Forms.TextBox()
        CType(Me.SplitContainerGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGruppi.Panel1.SuspendLayout()
        Me.SplitContainerGruppi.Panel2.SuspendLayout()
        Me.SplitContainerGruppi.SuspendLayout()
        CType(Me.AdvTreeGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelElementiGruppo.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGruppo_NOme.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerGruppi
        '
        Me.SplitContainerGruppi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerGruppi.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerGruppi.Name = "SplitContainerGruppi"
        '
        'SplitContainerGruppi.Panel1
        '
        Me.SplitContainerGruppi.Panel1.Controls.Add(Me.AdvTreeGruppi)
        '
        'SplitContainerGruppi.Panel2
        '
        Me.SplitContainerGruppi.Panel2.Controls.Add(Me.PanelElementiGruppo)
        Me.SplitContainerGruppi.Panel2.Controls.Add(Me.PanelGruppo_NOme)
        Me.SplitContainerGruppi.Size = New System.Drawing.Size(659, 508)
        Me.SplitContainerGruppi.SplitterDistance = 405
        Me.SplitContainerGruppi.TabIndex = 2
        '
        'AdvTreeGruppi
        '
        Me.AdvTreeGruppi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeGruppi.AllowDrop = True
        Me.AdvTreeGruppi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeGruppi.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeGruppi.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeGruppi.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeGruppi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeGruppi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeGruppi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeGruppi.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.AdvTreeGruppi.Location = New System.Drawing.Point(0, 0)
        Me.AdvTreeGruppi.Name = "AdvTreeGruppi"
        Me.AdvTreeGruppi.NodesConnector = Me.NodeConnector2
        Me.AdvTreeGruppi.NodeStyle = Me.ElementStyle2
        Me.AdvTreeGruppi.PathSeparator = ";"
        Me.AdvTreeGruppi.Size = New System.Drawing.Size(405, 508)
        Me.AdvTreeGruppi.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeGruppi.TabIndex = 10
        Me.AdvTreeGruppi.Text = "AdvTree2"
        Me.AdvTreeGruppi.TileGroupLineColor = System.Drawing.Color.White
        Me.AdvTreeGruppi.Visible = False
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelElementiGruppo
        '
        Me.PanelElementiGruppo.Controls.Add(Me.DataGridView1)
        Me.PanelElementiGruppo.Controls.Add(Me.Panel1)
        Me.PanelElementiGruppo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelElementiGruppo.Location = New System.Drawing.Point(0, 32)
        Me.PanelElementiGruppo.Name = "PanelElementiGruppo"
        Me.PanelElementiGruppo.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelElementiGruppo.Size = New System.Drawing.Size(250, 476)
        Me.PanelElementiGruppo.TabIndex = 5
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.Silver
        Me.DataGridView1.Location = New System.Drawing.Point(5, 5)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.Size = New System.Drawing.Size(240, 289)
        Me.DataGridView1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 294)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 177)
        Me.Panel1.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.btnGruppiNuovo)
        Me.Panel3.Controls.Add(Me.btnGruppiElimina)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 102)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(240, 75)
        Me.Panel3.TabIndex = 18
        '
        'btnGruppiNuovo
        '
        Me.btnGruppiNuovo.BackColor = System.Drawing.Color.White
        Me.btnGruppiNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGruppiNuovo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGruppiNuovo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnGruppiNuovo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGruppiNuovo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGruppiNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGruppiNuovo.Image = My.Resources.Resources.aggiungi_gruppo
        Me.btnGruppiNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGruppiNuovo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGruppiNuovo.Location = New System.Drawing.Point(19, 41)
        Me.btnGruppiNuovo.Name = "btnGruppiNuovo"
        Me.btnGruppiNuovo.Size = New System.Drawing.Size(176, 31)
        Me.btnGruppiNuovo.TabIndex = 16
        Me.btnGruppiNuovo.Text = "Aggiungi gruppo"
        Me.btnGruppiNuovo.UseVisualStyleBackColor = False
        '
        'btnGruppiElimina
        '
        Me.btnGruppiElimina.BackColor = System.Drawing.Color.White
        Me.btnGruppiElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGruppiElimina.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGruppiElimina.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnGruppiElimina.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGruppiElimina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGruppiElimina.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGruppiElimina.Image = My.Resources.Resources.elimina_gruppo
        Me.btnGruppiElimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGruppiElimina.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGruppiElimina.Location = New System.Drawing.Point(19, 10)
        Me.btnGruppiElimina.Name = "btnGruppiElimina"
        Me.btnGruppiElimina.Size = New System.Drawing.Size(176, 31)
        Me.btnGruppiElimina.TabIndex = 16
        Me.btnGruppiElimina.Text = "Elimina gruppo"
        Me.btnGruppiElimina.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.btnGruppiApplica)
        Me.Panel2.Controls.Add(Me.btnGruppoEliminaEmail)
        Me.Panel2.Controls.Add(Me.btnGruppoNuovaEmail)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 102)
        Me.Panel2.TabIndex = 17
        '
        'btnGruppiApplica
        '
        Me.btnGruppiApplica.BackColor = System.Drawing.Color.White
        Me.btnGruppiApplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGruppiApplica.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGruppiApplica.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnGruppiApplica.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGruppiApplica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGruppiApplica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGruppiApplica.Image = My.Resources.Resources.salva_16
        Me.btnGruppiApplica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGruppiApplica.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGruppiApplica.Location = New System.Drawing.Point(19, 68)
        Me.btnGruppiApplica.Name = "btnGruppiApplica"
        Me.btnGruppiApplica.Size = New System.Drawing.Size(176, 31)
        Me.btnGruppiApplica.TabIndex = 16
        Me.btnGruppiApplica.Text = "Salva modifiche"
        Me.btnGruppiApplica.UseVisualStyleBackColor = False
        '
        'btnGruppoEliminaEmail
        '
        Me.btnGruppoEliminaEmail.BackColor = System.Drawing.Color.White
        Me.btnGruppoEliminaEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGruppoEliminaEmail.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGruppoEliminaEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnGruppoEliminaEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGruppoEliminaEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGruppoEliminaEmail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGruppoEliminaEmail.Image = My.Resources.Resources.elimina_utente
        Me.btnGruppoEliminaEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGruppoEliminaEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGruppoEliminaEmail.Location = New System.Drawing.Point(19, 36)
        Me.btnGruppoEliminaEmail.Name = "btnGruppoEliminaEmail"
        Me.btnGruppoEliminaEmail.Size = New System.Drawing.Size(176, 31)
        Me.btnGruppoEliminaEmail.TabIndex = 15
        Me.btnGruppoEliminaEmail.Text = "Elimina contatto"
        Me.btnGruppoEliminaEmail.UseVisualStyleBackColor = False
        '
        'btnGruppoNuovaEmail
        '
        Me.btnGruppoNuovaEmail.BackColor = System.Drawing.Color.White
        Me.btnGruppoNuovaEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGruppoNuovaEmail.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnGruppoNuovaEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnGruppoNuovaEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGruppoNuovaEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGruppoNuovaEmail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGruppoNuovaEmail.Image = My.Resources.Resources.aggiungi_utente
        Me.btnGruppoNuovaEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGruppoNuovaEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGruppoNuovaEmail.Location = New System.Drawing.Point(19, 4)
        Me.btnGruppoNuovaEmail.Name = "btnGruppoNuovaEmail"
        Me.btnGruppoNuovaEmail.Size = New System.Drawing.Size(176, 31)
        Me.btnGruppoNuovaEmail.TabIndex = 14
        Me.btnGruppoNuovaEmail.Text = "Aggiungi contatto"
        Me.btnGruppoNuovaEmail.UseVisualStyleBackColor = False
        '
        'PanelGruppo_NOme
        '
        Me.PanelGruppo_NOme.Controls.Add(Me.txtNomeGruppo)
        Me.PanelGruppo_NOme.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGruppo_NOme.Location = New System.Drawing.Point(0, 0)
        Me.PanelGruppo_NOme.Name = "PanelGruppo_NOme"
        Me.PanelGruppo_NOme.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelGruppo_NOme.Size = New System.Drawing.Size(250, 32)
        Me.PanelGruppo_NOme.TabIndex = 5
        Me.PanelGruppo_NOme.Visible = False
        '
        'txtNomeGruppo
        '
        Me.txtNomeGruppo.BackColor = System.Drawing.Color.White
        Me.txtNomeGruppo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNomeGruppo.Location = New System.Drawing.Point(5, 5)
        Me.txtNomeGruppo.Name = "txtNomeGruppo"
        Me.txtNomeGruppo.Size = New System.Drawing.Size(240, 22)
        Me.txtNomeGruppo.TabIndex = 0
        '
        'ctrCloudGruppi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerGruppi)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCloudGruppi"
        Me.Size = New System.Drawing.Size(659, 508)
        Me.SplitContainerGruppi.Panel1.ResumeLayout(False)
        Me.SplitContainerGruppi.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGruppi.ResumeLayout(False)
        CType(Me.AdvTreeGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelElementiGruppo.ResumeLayout(False)
        Me.PanelElementiGruppo.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelGruppo_NOme.ResumeLayout(False)
        Me.PanelGruppo_NOme.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerGruppi As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTreeGruppi As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelElementiGruppo As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnGruppiNuovo As System.Windows.Forms.Button
    Friend WithEvents btnGruppiElimina As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnGruppiApplica As System.Windows.Forms.Button
    Friend WithEvents btnGruppoEliminaEmail As System.Windows.Forms.Button
    Friend WithEvents btnGruppoNuovaEmail As System.Windows.Forms.Button
    Friend WithEvents PanelGruppo_NOme As System.Windows.Forms.Panel
    Friend WithEvents txtNomeGruppo As System.Windows.Forms.TextBox

End Class
