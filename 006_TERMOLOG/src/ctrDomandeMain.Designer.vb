<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDomandeMain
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
        Me.tblDomande = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelDomande = New System.Windows.Forms.Panel()
        Me.tblEsempi = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkEsempio3 = New System.Windows.Forms.LinkLabel()
        Me.LinkEsempio2 = New System.Windows.Forms.LinkLabel()
        Me.PicEsempio1 = New System.Windows.Forms.PictureBox()
        Me.PicEsempio2 = New System.Windows.Forms.PictureBox()
        Me.PicEsempio3 = New System.Windows.Forms.PictureBox()
        Me.LinkEsempio1 = New System.Windows.Forms.LinkLabel()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.btnVideo = New System.Windows.Forms.Button()
        Me.PicIntervento = New System.Windows.Forms.PictureBox()
        Me.tblDomande.SuspendLayout()
        Me.tblEsempi.SuspendLayout()
        CType(Me.PicEsempio1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicEsempio2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicEsempio3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.PicIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblDomande
        '
        Me.tblDomande.AutoSize = True
        Me.tblDomande.ColumnCount = 3
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDomande.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblDomande.Controls.Add(Me.PanelDomande, 1, 3)
        Me.tblDomande.Controls.Add(Me.tblEsempi, 1, 4)
        Me.tblDomande.Controls.Add(Me.PanelImmagine, 2, 2)
        Me.tblDomande.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblDomande.Location = New System.Drawing.Point(0, 0)
        Me.tblDomande.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDomande.Name = "tblDomande"
        Me.tblDomande.RowCount = 6
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.tblDomande.Size = New System.Drawing.Size(727, 399)
        Me.tblDomande.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.tblDomande.SetColumnSpan(Me.lblTitolo, 2)
        Me.lblTitolo.Location = New System.Drawing.Point(73, 21)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(42, 13)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Modulo"
        '
        'PanelDomande
        '
        Me.PanelDomande.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDomande.Location = New System.Drawing.Point(70, 57)
        Me.PanelDomande.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDomande.Name = "PanelDomande"
        Me.PanelDomande.Size = New System.Drawing.Size(400, 174)
        Me.PanelDomande.TabIndex = 2
        '
        'tblEsempi
        '
        Me.tblEsempi.AutoSize = True
        Me.tblEsempi.ColumnCount = 2
        Me.tblEsempi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblEsempi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblEsempi.Controls.Add(Me.LinkEsempio3, 1, 5)
        Me.tblEsempi.Controls.Add(Me.LinkEsempio2, 1, 3)
        Me.tblEsempi.Controls.Add(Me.PicEsempio1, 0, 1)
        Me.tblEsempi.Controls.Add(Me.PicEsempio2, 0, 3)
        Me.tblEsempi.Controls.Add(Me.PicEsempio3, 0, 5)
        Me.tblEsempi.Controls.Add(Me.LinkEsempio1, 1, 1)
        Me.tblEsempi.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblEsempi.Location = New System.Drawing.Point(70, 231)
        Me.tblEsempi.Margin = New System.Windows.Forms.Padding(0)
        Me.tblEsempi.Name = "tblEsempi"
        Me.tblEsempi.RowCount = 6
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblEsempi.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEsempi.Size = New System.Drawing.Size(400, 150)
        Me.tblEsempi.TabIndex = 3
        '
        'LinkEsempio3
        '
        Me.LinkEsempio3.ActiveLinkColor = System.Drawing.Color.Black
        Me.LinkEsempio3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkEsempio3.AutoSize = True
        Me.LinkEsempio3.LinkColor = System.Drawing.Color.Black
        Me.LinkEsempio3.Location = New System.Drawing.Point(33, 128)
        Me.LinkEsempio3.Name = "LinkEsempio3"
        Me.LinkEsempio3.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LinkEsempio3.Size = New System.Drawing.Size(55, 13)
        Me.LinkEsempio3.TabIndex = 7
        Me.LinkEsempio3.TabStop = True
        Me.LinkEsempio3.Text = "Esempio"
        Me.LinkEsempio3.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkEsempio2
        '
        Me.LinkEsempio2.ActiveLinkColor = System.Drawing.Color.Black
        Me.LinkEsempio2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkEsempio2.AutoSize = True
        Me.LinkEsempio2.LinkColor = System.Drawing.Color.Black
        Me.LinkEsempio2.Location = New System.Drawing.Point(33, 78)
        Me.LinkEsempio2.Name = "LinkEsempio2"
        Me.LinkEsempio2.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LinkEsempio2.Size = New System.Drawing.Size(55, 13)
        Me.LinkEsempio2.TabIndex = 6
        Me.LinkEsempio2.TabStop = True
        Me.LinkEsempio2.Text = "Esempio"
        Me.LinkEsempio2.VisitedLinkColor = System.Drawing.Color.Black
        '
        'PicEsempio1
        '
        Me.PicEsempio1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PicEsempio1.Location = New System.Drawing.Point(0, 20)
        Me.PicEsempio1.Margin = New System.Windows.Forms.Padding(0)
        Me.PicEsempio1.Name = "PicEsempio1"
        Me.PicEsempio1.Size = New System.Drawing.Size(30, 30)
        Me.PicEsempio1.TabIndex = 2
        Me.PicEsempio1.TabStop = False
        '
        'PicEsempio2
        '
        Me.PicEsempio2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PicEsempio2.Location = New System.Drawing.Point(0, 70)
        Me.PicEsempio2.Margin = New System.Windows.Forms.Padding(0)
        Me.PicEsempio2.Name = "PicEsempio2"
        Me.PicEsempio2.Size = New System.Drawing.Size(30, 30)
        Me.PicEsempio2.TabIndex = 3
        Me.PicEsempio2.TabStop = False
        '
        'PicEsempio3
        '
        Me.PicEsempio3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PicEsempio3.Location = New System.Drawing.Point(0, 120)
        Me.PicEsempio3.Margin = New System.Windows.Forms.Padding(0)
        Me.PicEsempio3.Name = "PicEsempio3"
        Me.PicEsempio3.Size = New System.Drawing.Size(30, 30)
        Me.PicEsempio3.TabIndex = 4
        Me.PicEsempio3.TabStop = False
        '
        'LinkEsempio1
        '
        Me.LinkEsempio1.ActiveLinkColor = System.Drawing.Color.Black
        Me.LinkEsempio1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkEsempio1.AutoSize = True
        Me.LinkEsempio1.LinkColor = System.Drawing.Color.Black
        Me.LinkEsempio1.Location = New System.Drawing.Point(33, 28)
        Me.LinkEsempio1.Name = "LinkEsempio1"
        Me.LinkEsempio1.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.LinkEsempio1.Size = New System.Drawing.Size(55, 13)
        Me.LinkEsempio1.TabIndex = 5
        Me.LinkEsempio1.TabStop = True
        Me.LinkEsempio1.Text = "Esempio"
        Me.LinkEsempio1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Controls.Add(Me.btnVideo)
        Me.PanelImmagine.Controls.Add(Me.PicIntervento)
        Me.PanelImmagine.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelImmagine.Location = New System.Drawing.Point(470, 37)
        Me.PanelImmagine.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelImmagine.Name = "PanelImmagine"
        Me.tblDomande.SetRowSpan(Me.PanelImmagine, 3)
        Me.PanelImmagine.Size = New System.Drawing.Size(257, 151)
        Me.PanelImmagine.TabIndex = 4
        '
        'btnVideo
        '
        Me.btnVideo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnVideo.Location = New System.Drawing.Point(85, 104)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(75, 23)
        Me.btnVideo.TabIndex = 2
        Me.btnVideo.Text = "Guarda un Video"
        Me.btnVideo.UseVisualStyleBackColor = True
        '
        'PicIntervento
        '
        Me.PicIntervento.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PicIntervento.Location = New System.Drawing.Point(51, 0)
        Me.PicIntervento.Margin = New System.Windows.Forms.Padding(0)
        Me.PicIntervento.Name = "PicIntervento"
        Me.PicIntervento.Size = New System.Drawing.Size(179, 85)
        Me.PicIntervento.TabIndex = 1
        Me.PicIntervento.TabStop = False
        '
        'ctrDomandeMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblDomande)
        Me.Name = "ctrDomandeMain"
        Me.Size = New System.Drawing.Size(727, 513)
        Me.tblDomande.ResumeLayout(False)
        Me.tblDomande.PerformLayout()
        Me.tblEsempi.ResumeLayout(False)
        Me.tblEsempi.PerformLayout()
        CType(Me.PicEsempio1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicEsempio2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicEsempio3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelImmagine.ResumeLayout(False)
        CType(Me.PicIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tblDomande As Windows.Forms.TableLayoutPanel
    Private WithEvents lblTitolo As Windows.Forms.Label
    Private WithEvents PicIntervento As Windows.Forms.PictureBox
    Private WithEvents PanelDomande As Windows.Forms.Panel
    Private WithEvents tblEsempi As TableLayoutPanel
    Private WithEvents PicEsempio1 As PictureBox
    Private WithEvents PicEsempio2 As PictureBox
    Private WithEvents PicEsempio3 As PictureBox
    Private WithEvents LinkEsempio1 As LinkLabel
    Private WithEvents LinkEsempio3 As LinkLabel
    Private WithEvents LinkEsempio2 As LinkLabel
    Private WithEvents PanelImmagine As Panel
    Private WithEvents btnVideo As Button
End Class
