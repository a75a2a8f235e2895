<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCondividi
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

    'NOTA: le procedure che seguono sono richieste da Progettazione Windows Form.
    'Possono essere modificate in Progettazione Windows Form.  
    'Non modificarle mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCondividi))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnCondividi1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCondividi2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCondividi3 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCondividi4 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnCondividi5 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCondividi6 = New DevComponents.DotNetBar.ButtonX()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.pctPlayStore = New System.Windows.Forms.PictureBox()
        Me.pctAppStore = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelQRStore = New System.Windows.Forms.Panel()
        Me.PanelQRfooter = New System.Windows.Forms.Panel()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pctPlayStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAppStore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelQRStore.SuspendLayout()
        Me.PanelQRfooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(776, 380)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnCondividi1
        '
        Me.btnCondividi1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi1.FocusCuesEnabled = False
        Me.btnCondividi1.Location = New System.Drawing.Point(157, 3)
        Me.btnCondividi1.Name = "btnCondividi1"
        Me.btnCondividi1.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi1.TabIndex = 5
        '
        'btnCondividi2
        '
        Me.btnCondividi2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi2.FocusCuesEnabled = False
        Me.btnCondividi2.Location = New System.Drawing.Point(235, 3)
        Me.btnCondividi2.Name = "btnCondividi2"
        Me.btnCondividi2.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi2.TabIndex = 6
        '
        'btnCondividi3
        '
        Me.btnCondividi3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi3.FocusCuesEnabled = False
        Me.btnCondividi3.Location = New System.Drawing.Point(313, 3)
        Me.btnCondividi3.Name = "btnCondividi3"
        Me.btnCondividi3.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi3.TabIndex = 8
        '
        'btnCondividi4
        '
        Me.btnCondividi4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi4.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi4.FocusCuesEnabled = False
        Me.btnCondividi4.Location = New System.Drawing.Point(391, 3)
        Me.btnCondividi4.Name = "btnCondividi4"
        Me.btnCondividi4.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi4.TabIndex = 9
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 14
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi4, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi3, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel1, 13, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi5, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCondividi6, 11, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 404)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(776, 55)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(625, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(148, 55)
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Non hai TermoTAB?"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel1.Visible = False
        '
        'btnCondividi5
        '
        Me.btnCondividi5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi5.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi5.FocusCuesEnabled = False
        Me.btnCondividi5.Location = New System.Drawing.Point(469, 3)
        Me.btnCondividi5.Name = "btnCondividi5"
        Me.btnCondividi5.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi5.TabIndex = 11
        '
        'btnCondividi6
        '
        Me.btnCondividi6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondividi6.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondividi6.FocusCuesEnabled = False
        Me.btnCondividi6.Location = New System.Drawing.Point(547, 3)
        Me.btnCondividi6.Name = "btnCondividi6"
        Me.btnCondividi6.Size = New System.Drawing.Size(52, 49)
        Me.btnCondividi6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCondividi6.TabIndex = 12
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Location = New System.Drawing.Point(223, 154)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(356, 74)
        Me.lblCaricamento.TabIndex = 11
        Me.lblCaricamento.Text = "Sto generando il codice QR..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCaricamento.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.pctPlayStore, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.pctAppStore, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 3, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(800, 471)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'pctPlayStore
        '
        Me.pctPlayStore.Image = CType(resources.GetObject("pctPlayStore.Image"), System.Drawing.Image)
        Me.pctPlayStore.Location = New System.Drawing.Point(149, 150)
        Me.pctPlayStore.Name = "pctPlayStore"
        Me.pctPlayStore.Size = New System.Drawing.Size(150, 150)
        Me.pctPlayStore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctPlayStore.TabIndex = 0
        Me.pctPlayStore.TabStop = False
        '
        'pctAppStore
        '
        Me.pctAppStore.Image = CType(resources.GetObject("pctAppStore.Image"), System.Drawing.Image)
        Me.pctAppStore.Location = New System.Drawing.Point(500, 150)
        Me.pctAppStore.Name = "pctAppStore"
        Me.pctAppStore.Size = New System.Drawing.Size(150, 150)
        Me.pctAppStore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctAppStore.TabIndex = 1
        Me.pctAppStore.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(149, 303)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Android"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(500, 303)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "iOS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelQRStore
        '
        Me.panelQRStore.Controls.Add(Me.PanelQRfooter)
        Me.panelQRStore.Controls.Add(Me.TableLayoutPanel2)
        Me.panelQRStore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelQRStore.Location = New System.Drawing.Point(0, 0)
        Me.panelQRStore.Name = "panelQRStore"
        Me.panelQRStore.Size = New System.Drawing.Size(800, 471)
        Me.panelQRStore.TabIndex = 13
        Me.panelQRStore.Visible = False
        '
        'PanelQRfooter
        '
        Me.PanelQRfooter.Controls.Add(Me.btnOK)
        Me.PanelQRfooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelQRfooter.Location = New System.Drawing.Point(0, 430)
        Me.PanelQRfooter.Name = "PanelQRfooter"
        Me.PanelQRfooter.Size = New System.Drawing.Size(800, 41)
        Me.PanelQRfooter.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Location = New System.Drawing.Point(681, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(107, 25)
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'frmCondividi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 471)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.panelQRStore)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCondividi"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Condividi immagine"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.pctPlayStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAppStore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelQRStore.ResumeLayout(False)
        Me.PanelQRfooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCondividi1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCondividi2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCondividi3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCondividi4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pctPlayStore As System.Windows.Forms.PictureBox
    Friend WithEvents pctAppStore As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelQRStore As System.Windows.Forms.Panel
    Friend WithEvents PanelQRfooter As System.Windows.Forms.Panel
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCondividi5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCondividi6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
