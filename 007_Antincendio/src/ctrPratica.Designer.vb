<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPratica
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        Me.PanelControlli = New System.Windows.Forms.Panel()
        Me.LineTitoloBottom = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LineTitoloTop = New DevComponents.DotNetBar.Controls.Line()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.LineAlbero = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelControlli.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelControlli
        '
        Me.PanelControlli.Controls.Add(Me.LineTitoloBottom)
        Me.PanelControlli.Controls.Add(Me.lblTitolo)
        Me.PanelControlli.Controls.Add(Me.LineTitoloTop)
        Me.PanelControlli.Controls.Add(Me.tblPulsanti)
        Me.PanelControlli.Location = New System.Drawing.Point(292, 85)
        Me.PanelControlli.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelControlli.Name = "PanelControlli"
        Me.PanelControlli.Size = New System.Drawing.Size(553, 456)
        Me.PanelControlli.TabIndex = 3
        '
        'LineTitoloBottom
        '
        Me.LineTitoloBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineTitoloBottom.Location = New System.Drawing.Point(0, 39)
        Me.LineTitoloBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.LineTitoloBottom.Name = "LineTitoloBottom"
        Me.LineTitoloBottom.Size = New System.Drawing.Size(553, 23)
        Me.LineTitoloBottom.TabIndex = 17
        Me.LineTitoloBottom.Text = "Line1"
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Location = New System.Drawing.Point(0, 23)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(553, 16)
        Me.lblTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTitolo.TabIndex = 1
        Me.lblTitolo.Text = "Titolo"
        '
        'LineTitoloTop
        '
        Me.LineTitoloTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineTitoloTop.Location = New System.Drawing.Point(0, 0)
        Me.LineTitoloTop.Margin = New System.Windows.Forms.Padding(0)
        Me.LineTitoloTop.Name = "LineTitoloTop"
        Me.LineTitoloTop.Size = New System.Drawing.Size(553, 23)
        Me.LineTitoloTop.TabIndex = 18
        Me.LineTitoloTop.Text = "Line1"
        '
        'tblPulsanti
        '
        Me.tblPulsanti.AutoSize = True
        Me.tblPulsanti.ColumnCount = 4
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 1)
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 0)
        Me.tblPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblPulsanti.Location = New System.Drawing.Point(0, 404)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 3
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tblPulsanti.Size = New System.Drawing.Size(553, 52)
        Me.tblPulsanti.TabIndex = 3
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnAvanti.Location = New System.Drawing.Point(400, 6)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(120, 40)
        Me.btnAvanti.TabIndex = 4
        Me.btnAvanti.Text = "Avanti >>"
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnIndietro.Location = New System.Drawing.Point(30, 6)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(120, 40)
        Me.btnIndietro.TabIndex = 5
        Me.btnIndietro.Text = "<< Indietro"
        '
        'LinePulsanti
        '
        Me.tblPulsanti.SetColumnSpan(Me.LinePulsanti, 4)
        Me.LinePulsanti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinePulsanti.LineAlignment = DevComponents.DotNetBar.eItemAlignment.[Near]
        Me.LinePulsanti.Location = New System.Drawing.Point(0, 0)
        Me.LinePulsanti.Margin = New System.Windows.Forms.Padding(0)
        Me.LinePulsanti.Name = "LinePulsanti"
        Me.LinePulsanti.Size = New System.Drawing.Size(553, 3)
        Me.LinePulsanti.TabIndex = 6
        '
        'LineAlbero
        '
        Me.LineAlbero.Location = New System.Drawing.Point(123, 201)
        Me.LineAlbero.Margin = New System.Windows.Forms.Padding(0)
        Me.LineAlbero.Name = "LineAlbero"
        Me.LineAlbero.Size = New System.Drawing.Size(75, 23)
        Me.LineAlbero.TabIndex = 16
        Me.LineAlbero.Text = "Line1"
        '
        'ctrPratica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LineAlbero)
        Me.Controls.Add(Me.PanelControlli)
        Me.Name = "ctrPratica"
        Me.Size = New System.Drawing.Size(999, 611)
        Me.PanelControlli.ResumeLayout(False)
        Me.PanelControlli.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents PanelControlli As System.Windows.Forms.Panel
    Private WithEvents lblTitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents btnAvanti As System.Windows.Forms.Button
    Private WithEvents btnIndietro As System.Windows.Forms.Button
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LineAlbero As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LineTitoloBottom As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LineTitoloTop As DevComponents.DotNetBar.Controls.Line

End Class
