<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrElementoAnagrafico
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
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblTelefono = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.Panel()
        Me.PanelImg = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblNome.Location = New System.Drawing.Point(3, 0)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(135, 21)
        Me.lblNome.TabIndex = 1
        Me.lblNome.Text = "Mario Bianchi"
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.AutoSize = True
        Me.lblIndirizzo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblIndirizzo.Location = New System.Drawing.Point(3, 25)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(262, 19)
        Me.lblIndirizzo.Text = "Via Roma 1, 00100 Città Esempio"
        Me.lblIndirizzo.TabIndex = 1
        '
        'lblTelefono
        '
        Me.lblTelefono.AutoSize = True
        Me.lblTelefono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTelefono.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTelefono.Location = New System.Drawing.Point(3, 48)
        Me.lblTelefono.Name = "lblTelefono"
        Me.lblTelefono.Size = New System.Drawing.Size(98, 19)
        Me.lblTelefono.TabIndex = 1
        Me.lblTelefono.Text = "000.00.00.00"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblNome)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblIndirizzo)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTelefono)
        Me.FlowLayoutPanel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(2, 37)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(343, 113)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'PanelImg
        '
        Me.PanelImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelImg.Location = New System.Drawing.Point(300, 5)
        Me.PanelImg.Name = "PanelImg"
        Me.PanelImg.Size = New System.Drawing.Size(40, 22)
        Me.PanelImg.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.PanelImg, "Seleziona una persona dall'archivio")
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.PanelImg)
        Me.Panel1.Controls.Add(Me.Line2)
        Me.Panel1.Controls.Add(Me.lblTitolo)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(343, 35)
        Me.Panel1.TabIndex = 4
        '
        'Line2
        '
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 29)
        Me.Line2.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.Line2.Name = "Line2"
        Me.Line2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Line2.Size = New System.Drawing.Size(769, 3)
        Me.Line2.TabIndex = 3
        Me.Line2.Text = "Line2"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTitolo.Location = New System.Drawing.Point(3, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(116, 21)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "COMMITTENTE"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(2, 150)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(343, 22)
        Me.Panel2.TabIndex = 2
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(296, 3)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(44, 13)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "elimina"
        Me.LinkLabel1.Visible = False
        '
        'ctrElementoAnagrafico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrElementoAnagrafico"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(347, 174)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNome As Label
    Friend WithEvents lblIndirizzo As Label
    Friend WithEvents lblTelefono As Label
    Friend WithEvents FlowLayoutPanel1 As Panel
    Friend WithEvents PanelImg As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblTitolo As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
