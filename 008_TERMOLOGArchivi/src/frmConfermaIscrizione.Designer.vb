<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfermaIscrizione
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
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkEvento = New System.Windows.Forms.LinkLabel()
        Me.lblContattaci = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.lblWebinar = New DevComponents.DotNetBar.LabelX()
        Me.lblUtente = New DevComponents.DotNetBar.LabelX()
        Me.lblSpam = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(438, 239)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 24)
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Ok"
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.Controls.Add(Me.LinkEvento, 0, 8)
        Me.tbl.Controls.Add(Me.btnOK, 1, 8)
        Me.tbl.Controls.Add(Me.lblContattaci, 0, 7)
        Me.tbl.Controls.Add(Me.lblTitolo, 0, 1)
        Me.tbl.Controls.Add(Me.lblWebinar, 0, 0)
        Me.tbl.Controls.Add(Me.lblUtente, 0, 3)
        Me.tbl.Controls.Add(Me.lblSpam, 0, 5)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.Padding = New System.Windows.Forms.Padding(10, 0, 10, 5)
        Me.tbl.RowCount = 9
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(538, 271)
        Me.tbl.TabIndex = 2
        '
        'LinkEvento
        '
        Me.LinkEvento.ActiveLinkColor = System.Drawing.Color.Black
        Me.LinkEvento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkEvento.AutoSize = True
        Me.LinkEvento.LinkColor = System.Drawing.Color.Black
        Me.LinkEvento.Location = New System.Drawing.Point(13, 243)
        Me.LinkEvento.Name = "LinkEvento"
        Me.LinkEvento.Size = New System.Drawing.Size(271, 15)
        Me.LinkEvento.TabIndex = 3
        Me.LinkEvento.TabStop = True
        Me.LinkEvento.Text = "Premi qui per visualizzare la pagina dell'evento >>"
        '
        'lblContattaci
        '
        Me.lblContattaci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblContattaci, 4)
        Me.lblContattaci.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblContattaci.Location = New System.Drawing.Point(13, 171)
        Me.lblContattaci.Name = "lblContattaci"
        Me.lblContattaci.Size = New System.Drawing.Size(512, 62)
        Me.lblContattaci.TabIndex = 10
        Me.lblContattaci.Text = "Contattaci"
        Me.lblContattaci.WordWrap = True
        '
        'lblTitolo
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblTitolo, 4)
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Location = New System.Drawing.Point(13, 41)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(512, 18)
        Me.lblTitolo.TabIndex = 7
        Me.lblTitolo.Text = "Titolo"
        Me.lblTitolo.WordWrap = True
        '
        'lblWebinar
        '
        Me.lblWebinar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblWebinar, 3)
        Me.lblWebinar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWebinar.Location = New System.Drawing.Point(13, 3)
        Me.lblWebinar.Name = "lblWebinar"
        Me.lblWebinar.Size = New System.Drawing.Size(512, 32)
        Me.lblWebinar.TabIndex = 2
        Me.lblWebinar.Text = "WEBINAR"
        Me.lblWebinar.WordWrap = True
        '
        'lblUtente
        '
        Me.lblUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblUtente, 4)
        Me.lblUtente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUtente.Location = New System.Drawing.Point(13, 75)
        Me.lblUtente.Name = "lblUtente"
        Me.lblUtente.Size = New System.Drawing.Size(512, 32)
        Me.lblUtente.TabIndex = 8
        Me.lblUtente.Text = "Grazie"
        Me.lblUtente.WordWrap = True
        '
        'lblSpam
        '
        Me.lblSpam.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblSpam, 4)
        Me.lblSpam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpam.Location = New System.Drawing.Point(13, 123)
        Me.lblSpam.Name = "lblSpam"
        Me.lblSpam.Size = New System.Drawing.Size(512, 32)
        Me.lblSpam.TabIndex = 9
        Me.lblSpam.Text = "Spam"
        Me.lblSpam.WordWrap = True
        '
        'frmConfermaIscrizione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(538, 292)
        Me.ControlBox = False
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmConfermaIscrizione"
        Me.Text = "Iscrizione evento Fornitore Esempio"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblWebinar As DevComponents.DotNetBar.LabelX
    Private WithEvents lblContattaci As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents lblUtente As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSpam As DevComponents.DotNetBar.LabelX
    Private WithEvents LinkEvento As LinkLabel
    Private WithEvents tbl As TableLayoutPanel
End Class
