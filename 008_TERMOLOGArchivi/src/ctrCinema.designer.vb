<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCinema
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabelFile3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelFile2 = New System.Windows.Forms.LinkLabel()
        Me.PicEsempi3 = New System.Windows.Forms.PictureBox()
        Me.PicEsempi2 = New System.Windows.Forms.PictureBox()
        Me.LinkLabelFile1 = New System.Windows.Forms.LinkLabel()
        Me.PicVideo3 = New System.Windows.Forms.PictureBox()
        Me.PicVideo2 = New System.Windows.Forms.PictureBox()
        Me.PicEsempi1 = New System.Windows.Forms.PictureBox()
        Me.PicVideo1 = New System.Windows.Forms.PictureBox()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblEsempi = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo3 = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo2 = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo1 = New DevComponents.DotNetBar.LabelX()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PicEsempi3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicEsempi2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicEsempi1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelFile3, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelFile2, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PicEsempi3, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PicEsempi2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelFile1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PicVideo3, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PicVideo2, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PicEsempi1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PicVideo1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo3, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo2, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo1, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(786, 115)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LinkLabelFile3
        '
        Me.LinkLabelFile3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelFile3.AutoSize = True
        Me.LinkLabelFile3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelFile3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFile3.Location = New System.Drawing.Point(552, 95)
        Me.LinkLabelFile3.Name = "LinkLabelFile3"
        Me.LinkLabelFile3.Size = New System.Drawing.Size(109, 13)
        Me.LinkLabelFile3.TabIndex = 0
        Me.LinkLabelFile3.TabStop = True
        Me.LinkLabelFile3.Text = "Edificio unifamiliare"
        Me.ToolTip1.SetToolTip(Me.LinkLabelFile3, "Carica l'esempio")
        '
        'LinkLabelFile2
        '
        Me.LinkLabelFile2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelFile2.AutoSize = True
        Me.LinkLabelFile2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelFile2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFile2.Location = New System.Drawing.Point(290, 95)
        Me.LinkLabelFile2.Name = "LinkLabelFile2"
        Me.LinkLabelFile2.Size = New System.Drawing.Size(109, 13)
        Me.LinkLabelFile2.TabIndex = 0
        Me.LinkLabelFile2.TabStop = True
        Me.LinkLabelFile2.Text = "Edificio unifamiliare"
        Me.ToolTip1.SetToolTip(Me.LinkLabelFile2, "Carica l'esempio")
        '
        'PicEsempi3
        '
        Me.PicEsempi3.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.TRM_logo_splash
        Me.PicEsempi3.Location = New System.Drawing.Point(526, 92)
        Me.PicEsempi3.Name = "PicEsempi3"
        Me.PicEsempi3.Size = New System.Drawing.Size(20, 20)
        Me.PicEsempi3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicEsempi3.TabIndex = 3
        Me.PicEsempi3.TabStop = False
        '
        'PicEsempi2
        '
        Me.PicEsempi2.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.TRM_logo_splash
        Me.PicEsempi2.Location = New System.Drawing.Point(264, 92)
        Me.PicEsempi2.Name = "PicEsempi2"
        Me.PicEsempi2.Size = New System.Drawing.Size(20, 20)
        Me.PicEsempi2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicEsempi2.TabIndex = 3
        Me.PicEsempi2.TabStop = False
        '
        'LinkLabelFile1
        '
        Me.LinkLabelFile1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelFile1.AutoSize = True
        Me.LinkLabelFile1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelFile1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFile1.Location = New System.Drawing.Point(29, 95)
        Me.LinkLabelFile1.Name = "LinkLabelFile1"
        Me.LinkLabelFile1.Size = New System.Drawing.Size(109, 13)
        Me.LinkLabelFile1.TabIndex = 0
        Me.LinkLabelFile1.TabStop = True
        Me.LinkLabelFile1.Text = "Edificio unifamiliare"
        Me.ToolTip1.SetToolTip(Me.LinkLabelFile1, "Carica l'esempio")
        '
        'PicVideo3
        '
        Me.PicVideo3.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.videocorso_24
        Me.PicVideo3.Location = New System.Drawing.Point(526, 39)
        Me.PicVideo3.Name = "PicVideo3"
        Me.PicVideo3.Size = New System.Drawing.Size(20, 20)
        Me.PicVideo3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicVideo3.TabIndex = 3
        Me.PicVideo3.TabStop = False
        Me.PicVideo3.Visible = False
        '
        'PicVideo2
        '
        Me.PicVideo2.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.videocorso_24
        Me.PicVideo2.Location = New System.Drawing.Point(264, 39)
        Me.PicVideo2.Name = "PicVideo2"
        Me.PicVideo2.Size = New System.Drawing.Size(20, 20)
        Me.PicVideo2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicVideo2.TabIndex = 3
        Me.PicVideo2.TabStop = False
        Me.PicVideo2.Visible = False
        '
        'PicEsempi1
        '
        Me.PicEsempi1.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.TRM_logo_splash
        Me.PicEsempi1.Location = New System.Drawing.Point(3, 92)
        Me.PicEsempi1.Name = "PicEsempi1"
        Me.PicEsempi1.Size = New System.Drawing.Size(20, 20)
        Me.PicEsempi1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicEsempi1.TabIndex = 2
        Me.PicEsempi1.TabStop = False
        '
        'PicVideo1
        '
        Me.PicVideo1.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.videocorso_24
        Me.PicVideo1.Location = New System.Drawing.Point(3, 39)
        Me.PicVideo1.Name = "PicVideo1"
        Me.PicVideo1.Size = New System.Drawing.Size(20, 20)
        Me.PicVideo1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicVideo1.TabIndex = 2
        Me.PicVideo1.TabStop = False
        Me.PicVideo1.Visible = False
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelTitolo, 6)
        Me.PanelTitolo.Controls.Add(Me.lblEsempi)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTitolo.Location = New System.Drawing.Point(3, 3)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(780, 30)
        Me.PanelTitolo.TabIndex = 8
        '
        'lblEsempi
        '
        Me.lblEsempi.AutoSize = True
        '
        '
        '
        Me.lblEsempi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEsempi.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblEsempi.Location = New System.Drawing.Point(26, 3)
        Me.lblEsempi.Name = "lblEsempi"
        Me.lblEsempi.Size = New System.Drawing.Size(122, 24)
        Me.lblEsempi.TabIndex = 1
        Me.lblEsempi.Text = "Gli esempi per te"
        Me.lblEsempi.TextLineAlignment = System.Drawing.StringAlignment.Far
        '
        'lblTitolo3
        '
        Me.lblTitolo3.AutoSize = True
        '
        '
        '
        Me.lblTitolo3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitolo3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo3.Location = New System.Drawing.Point(552, 39)
        Me.lblTitolo3.Name = "lblTitolo3"
        Me.lblTitolo3.Size = New System.Drawing.Size(228, 47)
        Me.lblTitolo3.TabIndex = 2
        Me.lblTitolo3.Text = "Intervento di Demolizione e " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ricostruzione con il Superbonus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di TER" & _
        "MOLOG<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<font color=""#7F7F7F"">Esempio per gli utenti</font>"
        Me.ToolTip1.SetToolTip(Me.lblTitolo3, "Avvia il video")
        Me.lblTitolo3.Visible = False
        '
        'lblTitolo2
        '
        Me.lblTitolo2.AutoSize = True
        '
        '
        '
        Me.lblTitolo2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo2.Location = New System.Drawing.Point(290, 39)
        Me.lblTitolo2.Name = "lblTitolo2"
        Me.lblTitolo2.Size = New System.Drawing.Size(228, 47)
        Me.lblTitolo2.TabIndex = 2
        Me.lblTitolo2.Text = "Intervento di Demolizione e " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ricostruzione con il Superbonus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di TER" & _
        "MOLOG<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<font color=""#7F7F7F"">Esempio per gli utenti</font>"
        Me.ToolTip1.SetToolTip(Me.lblTitolo2, "Avvia il video")
        Me.lblTitolo2.Visible = False
        '
        'lblTitolo1
        '
        Me.lblTitolo1.AutoSize = True
        '
        '
        '
        Me.lblTitolo1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo1.Location = New System.Drawing.Point(29, 39)
        Me.lblTitolo1.Name = "lblTitolo1"
        Me.lblTitolo1.Size = New System.Drawing.Size(228, 47)
        Me.lblTitolo1.TabIndex = 2
        Me.lblTitolo1.Text = "Intervento di Demolizione e " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ricostruzione con il Superbonus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di TER" & _
        "MOLOG<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<font color=""#7F7F7F"">Esempio per gli utenti</font>"
        Me.ToolTip1.SetToolTip(Me.lblTitolo1, "Avvia il video")
        Me.lblTitolo1.Visible = False
        '
        'BackgroundWorker1
        '
        '
        'ctrCinema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCinema"
        Me.Size = New System.Drawing.Size(786, 281)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PicEsempi3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicEsempi2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicEsempi1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblTitolo1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LinkLabelFile1 As LinkLabel
    Friend WithEvents LinkLabelFile3 As LinkLabel
    Friend WithEvents LinkLabelFile2 As LinkLabel
    Friend WithEvents lblTitolo3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTitolo2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEsempi As DevComponents.DotNetBar.LabelX
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PicEsempi1 As PictureBox
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents PicVideo1 As PictureBox
    Friend WithEvents PicEsempi3 As PictureBox
    Friend WithEvents PicEsempi2 As PictureBox
    Friend WithEvents PicVideo3 As PictureBox
    Friend WithEvents PicVideo2 As PictureBox
End Class
