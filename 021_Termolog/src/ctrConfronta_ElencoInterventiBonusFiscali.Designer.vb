<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_ElencoInterventiBonusFiscali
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_ElencoInterventiBonusFiscali))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnSalva = New System.Windows.Forms.ToolStripButton()
        Me.btnAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.listaInterventi = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelModifica = New System.Windows.Forms.Panel()
        Me.CtrConfronta_Intervento1 = New Termolog.ctrConfronta_Intervento()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelModifica.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnModifica, Me.btnElimina, Me.btnSalva, Me.btnAnnulla})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(970, 26)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuovo.Image = CType(resources.GetObject("btnNuovo.Image"), System.Drawing.Image)
        Me.btnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(23, 23)
        Me.btnNuovo.Text = "ToolStripButton1"
        '
        'btnModifica
        '
        Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnModifica.Image = CType(resources.GetObject("btnModifica.Image"), System.Drawing.Image)
        Me.btnModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(23, 23)
        Me.btnModifica.Text = "ToolStripButton2"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Image = CType(resources.GetObject("btnElimina.Image"), System.Drawing.Image)
        Me.btnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(23, 23)
        Me.btnElimina.Text = "ToolStripButton3"
        '
        'btnSalva
        '
        Me.btnSalva.Image = CType(resources.GetObject("btnSalva.Image"), System.Drawing.Image)
        Me.btnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(78, 23)
        Me.btnSalva.Text = "Registra"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Image = CType(resources.GetObject("btnAnnulla.Image"), System.Drawing.Image)
        Me.btnAnnulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.Text = "Annulla"
        '
        'listaInterventi
        '
        Me.listaInterventi.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader2})
        Me.listaInterventi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listaInterventi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.listaInterventi.FullRowSelect = True
        Me.listaInterventi.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listaInterventi.HideSelection = False
        Me.listaInterventi.Location = New System.Drawing.Point(0, 26)
        Me.listaInterventi.Name = "listaInterventi"
        Me.listaInterventi.ShowItemToolTips = True
        Me.listaInterventi.Size = New System.Drawing.Size(970, 362)
        Me.listaInterventi.TabIndex = 1
        Me.listaInterventi.UseCompatibleStateImageBehavior = False
        Me.listaInterventi.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Descrizione dell'intervento"
        Me.ColumnHeader1.Width = 521
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Agisce su"
        Me.ColumnHeader3.Width = 134
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Applicabile"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 68
        '
        'PanelModifica
        '
        Me.PanelModifica.Controls.Add(Me.CtrConfronta_Intervento1)
        Me.PanelModifica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelModifica.Location = New System.Drawing.Point(0, 26)
        Me.PanelModifica.Name = "PanelModifica"
        Me.PanelModifica.Size = New System.Drawing.Size(970, 362)
        Me.PanelModifica.TabIndex = 1
        '
        'CtrConfronta_Intervento1
        '
        Me.CtrConfronta_Intervento1.AutoScroll = True
        Me.CtrConfronta_Intervento1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Intervento1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrConfronta_Intervento1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrConfronta_Intervento1.GruppiPresenti = Nothing
        Me.CtrConfronta_Intervento1.listaSostituzioni = Nothing
        Me.CtrConfronta_Intervento1.Location = New System.Drawing.Point(0, 0)
        Me.CtrConfronta_Intervento1.Name = "CtrConfronta_Intervento1"
        Me.CtrConfronta_Intervento1.pGUID_UI_o_EDIFICIO_o_EI = Nothing
        Me.CtrConfronta_Intervento1.Size = New System.Drawing.Size(970, 362)
        Me.CtrConfronta_Intervento1.skipREN = True
        Me.CtrConfronta_Intervento1.Sostituzione = Nothing
        Me.CtrConfronta_Intervento1.Tabellare = False
        Me.CtrConfronta_Intervento1.TabIndex = 0
        Me.CtrConfronta_Intervento1.TipoREN = CType(0, Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN)
        '
        'ctrConfronta_ElencoInterventiBonusFiscali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.listaInterventi)
        Me.Controls.Add(Me.PanelModifica)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrConfronta_ElencoInterventiBonusFiscali"
        Me.Size = New System.Drawing.Size(970, 388)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelModifica.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovo As ToolStripButton
    Friend WithEvents btnModifica As ToolStripButton
    Friend WithEvents btnElimina As ToolStripButton
    Friend WithEvents listaInterventi As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents CtrConfronta_Intervento1 As ctrConfronta_Intervento
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents PanelModifica As Panel
    Friend WithEvents btnSalva As ToolStripButton
    Friend WithEvents btnAnnulla As ToolStripButton
End Class
