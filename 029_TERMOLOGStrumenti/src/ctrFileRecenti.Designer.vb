<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFileRecenti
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
        Me.tblFile = New System.Windows.Forms.TableLayoutPanel()
        Me.LineHeader = New DevComponents.DotNetBar.Controls.Line()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.tblNavigazione = New System.Windows.Forms.TableLayoutPanel()
        Me.PicAvanti = New System.Windows.Forms.PictureBox()
        Me.PicIndietro = New System.Windows.Forms.PictureBox()
        Me.lblPaginaMax = New System.Windows.Forms.Label()
        Me.lblPagina = New System.Windows.Forms.Label()
        Me.cmbPagina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.tblFile.SuspendLayout()
        Me.tblNavigazione.SuspendLayout()
        CType(Me.PicAvanti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIndietro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblFile
        '
        Me.tblFile.ColumnCount = 6
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.Controls.Add(Me.LineHeader, 1, 2)
        Me.tblFile.Controls.Add(Me.lblFile, 1, 1)
        Me.tblFile.Controls.Add(Me.lblData, 2, 1)
        Me.tblFile.Controls.Add(Me.lblIndirizzo, 3, 1)
        Me.tblFile.Controls.Add(Me.lblTipo, 4, 1)
        Me.tblFile.Controls.Add(Me.tblNavigazione, 1, 4)
        Me.tblFile.Controls.Add(Me.PanelFile, 1, 3)
        Me.tblFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFile.Location = New System.Drawing.Point(0, 0)
        Me.tblFile.Margin = New System.Windows.Forms.Padding(0)
        Me.tblFile.Name = "tblFile"
        Me.tblFile.RowCount = 6
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblFile.Size = New System.Drawing.Size(829, 366)
        Me.tblFile.TabIndex = 0
        '
        'LineHeader
        '
        Me.tblFile.SetColumnSpan(Me.LineHeader, 4)
        Me.LineHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineHeader.Location = New System.Drawing.Point(23, 42)
        Me.LineHeader.Name = "LineHeader"
        Me.LineHeader.Size = New System.Drawing.Size(783, 23)
        Me.LineHeader.TabIndex = 0
        Me.LineHeader.Text = "Line1"
        '
        'lblFile
        '
        Me.lblFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(23, 23)
        Me.lblFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(23, 13)
        Me.lblFile.TabIndex = 1
        Me.lblFile.Text = "File"
        '
        'lblData
        '
        Me.lblData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(662, 23)
        Me.lblData.Margin = New System.Windows.Forms.Padding(3)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(23, 13)
        Me.lblData.TabIndex = 2
        Me.lblData.Text = "File"
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIndirizzo.AutoSize = True
        Me.lblIndirizzo.Location = New System.Drawing.Point(712, 23)
        Me.lblIndirizzo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(23, 13)
        Me.lblIndirizzo.TabIndex = 3
        Me.lblIndirizzo.Text = "File"
        '
        'lblTipo
        '
        Me.lblTipo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Location = New System.Drawing.Point(762, 23)
        Me.lblTipo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(23, 13)
        Me.lblTipo.TabIndex = 4
        Me.lblTipo.Text = "File"
        '
        'tblNavigazione
        '
        Me.tblNavigazione.ColumnCount = 9
        Me.tblFile.SetColumnSpan(Me.tblNavigazione, 4)
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblNavigazione.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblNavigazione.Controls.Add(Me.PicAvanti, 8, 0)
        Me.tblNavigazione.Controls.Add(Me.PicIndietro, 6, 0)
        Me.tblNavigazione.Controls.Add(Me.lblPaginaMax, 4, 0)
        Me.tblNavigazione.Controls.Add(Me.lblPagina, 0, 0)
        Me.tblNavigazione.Controls.Add(Me.cmbPagina, 2, 0)
        Me.tblNavigazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblNavigazione.Location = New System.Drawing.Point(20, 306)
        Me.tblNavigazione.Margin = New System.Windows.Forms.Padding(0)
        Me.tblNavigazione.Name = "tblNavigazione"
        Me.tblNavigazione.RowCount = 1
        Me.tblNavigazione.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblNavigazione.Size = New System.Drawing.Size(789, 40)
        Me.tblNavigazione.TabIndex = 6
        '
        'PicAvanti
        '
        Me.PicAvanti.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PicAvanti.Location = New System.Drawing.Point(771, 10)
        Me.PicAvanti.Name = "PicAvanti"
        Me.PicAvanti.Size = New System.Drawing.Size(15, 20)
        Me.PicAvanti.TabIndex = 0
        Me.PicAvanti.TabStop = False
        '
        'PicIndietro
        '
        Me.PicIndietro.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PicIndietro.Location = New System.Drawing.Point(742, 10)
        Me.PicIndietro.Name = "PicIndietro"
        Me.PicIndietro.Size = New System.Drawing.Size(15, 20)
        Me.PicIndietro.TabIndex = 1
        Me.PicIndietro.TabStop = False
        '
        'lblPaginaMax
        '
        Me.lblPaginaMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPaginaMax.AutoSize = True
        Me.lblPaginaMax.Location = New System.Drawing.Point(701, 13)
        Me.lblPaginaMax.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPaginaMax.Name = "lblPaginaMax"
        Me.lblPaginaMax.Size = New System.Drawing.Size(30, 13)
        Me.lblPaginaMax.TabIndex = 2
        Me.lblPaginaMax.Text = "di 10"
        '
        'lblPagina
        '
        Me.lblPagina.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPagina.AutoSize = True
        Me.lblPagina.Location = New System.Drawing.Point(576, 13)
        Me.lblPagina.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Size = New System.Drawing.Size(43, 13)
        Me.lblPagina.TabIndex = 3
        Me.lblPagina.Text = "Pagina:"
        '
        'cmbPagina
        '
        Me.cmbPagina.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmbPagina.AutoItemHeight = False
        Me.cmbPagina.DisplayMember = "Text"
        Me.cmbPagina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPagina.FocusCuesEnabled = False
        Me.cmbPagina.FormattingEnabled = True
        Me.cmbPagina.ItemHeight = 26
        Me.cmbPagina.Location = New System.Drawing.Point(630, 4)
        Me.cmbPagina.Name = "cmbPagina"
        Me.cmbPagina.Size = New System.Drawing.Size(60, 32)
        Me.cmbPagina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbPagina.TabIndex = 4
        '
        'PanelFile
        '
        Me.tblFile.SetColumnSpan(Me.PanelFile, 4)
        Me.PanelFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFile.Location = New System.Drawing.Point(20, 68)
        Me.PanelFile.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelFile.Name = "PanelFile"
        Me.PanelFile.Size = New System.Drawing.Size(789, 238)
        Me.PanelFile.TabIndex = 7
        '
        'ctrFileRecenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblFile)
        Me.Name = "ctrFileRecenti"
        Me.Size = New System.Drawing.Size(829, 366)
        Me.tblFile.ResumeLayout(False)
        Me.tblFile.PerformLayout()
        Me.tblNavigazione.ResumeLayout(False)
        Me.tblNavigazione.PerformLayout()
        CType(Me.PicAvanti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIndietro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblFile As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LineHeader As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblFile As System.Windows.Forms.Label
    Private WithEvents lblData As System.Windows.Forms.Label
    Private WithEvents lblIndirizzo As System.Windows.Forms.Label
    Private WithEvents lblTipo As System.Windows.Forms.Label
    Private WithEvents tblNavigazione As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicAvanti As System.Windows.Forms.PictureBox
    Private WithEvents PicIndietro As System.Windows.Forms.PictureBox
    Private WithEvents lblPaginaMax As System.Windows.Forms.Label
    Private WithEvents lblPagina As System.Windows.Forms.Label
    Private WithEvents cmbPagina As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents PanelFile As System.Windows.Forms.Panel

End Class
