<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardOpache
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CtrWizard_Archetipo1 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo2 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo3 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo4 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo5 = New ArchiviUI.ctrWizard_Archetipo()
        Me.CtrWizard_Archetipo6 = New ArchiviUI.ctrWizard_Archetipo()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPallini = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(725, 371)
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
        Me.CtrWizard_Archetipo1.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo1.TabIndex = 0
        Me.CtrWizard_Archetipo1.Titolo = "PARETE A CASSA VUOTA"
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
        Me.CtrWizard_Archetipo2.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo2.TabIndex = 1
        Me.CtrWizard_Archetipo2.Titolo = "PARETE PREFABBRICATA"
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
        Me.CtrWizard_Archetipo3.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo3.TabIndex = 2
        Me.CtrWizard_Archetipo3.Titolo = "PARETE "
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
        Me.CtrWizard_Archetipo4.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo4.TabIndex = 3
        Me.CtrWizard_Archetipo4.Titolo = "ALTRA PARETE"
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
        Me.CtrWizard_Archetipo5.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo5.TabIndex = 4
        Me.CtrWizard_Archetipo5.Titolo = "PARETE IN PIETRA"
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
        Me.CtrWizard_Archetipo6.SottoTitolo = "Parete su pavimento contro terreno"
        Me.CtrWizard_Archetipo6.TabIndex = 5
        Me.CtrWizard_Archetipo6.Titolo = "PAVIMENTO SU TERRENO"
        Me.CtrWizard_Archetipo6.Tooltip = ""
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 371)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(725, 38)
        Me.Panel1.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPallini, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(725, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Location = New System.Drawing.Point(3, 3)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(75, 32)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnIndietro.TabIndex = 0
        Me.btnIndietro.Text = "INDIETRO"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Location = New System.Drawing.Point(647, 3)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(75, 32)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAvanti.TabIndex = 1
        Me.btnAvanti.Text = "AVANTI"
        '
        'PanelPallini
        '
        Me.PanelPallini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelPallini.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPallini.Location = New System.Drawing.Point(84, 3)
        Me.PanelPallini.Name = "PanelPallini"
        Me.PanelPallini.Size = New System.Drawing.Size(557, 32)
        Me.PanelPallini.TabIndex = 2
        '
        'frmWizardOpache
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 409)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizardOpache"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea una struttura opaca"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CtrWizard_Archetipo1 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo2 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo3 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo4 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo5 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents CtrWizard_Archetipo6 As ArchiviUI.ctrWizard_Archetipo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelPallini As System.Windows.Forms.Panel
End Class
