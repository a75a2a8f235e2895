<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrMain
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tblStart = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.LineFile = New DevComponents.DotNetBar.Controls.Line()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.PanelPiastrelle = New System.Windows.Forms.Panel()
        Me.LinePiastrelle = New DevComponents.DotNetBar.Controls.Line()
        Me.lblPiastrelle = New System.Windows.Forms.Label()
        Me.tblDomande = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelDomande = New System.Windows.Forms.Panel()
        Me.PicIndietro = New System.Windows.Forms.PictureBox()
        Me.LineDomande = New DevComponents.DotNetBar.Controls.Line()
        Me.lblIntervento = New System.Windows.Forms.Label()
        Me.tblStart.SuspendLayout()
        Me.PanelFile.SuspendLayout()
        Me.PanelPiastrelle.SuspendLayout()
        Me.tblDomande.SuspendLayout()
        Me.PanelDomande.SuspendLayout()
        CType(Me.PicIndietro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblStart
        '
        Me.tblStart.ColumnCount = 3
        Me.tblStart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblStart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblStart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblStart.Controls.Add(Me.PanelFile, 1, 3)
        Me.tblStart.Controls.Add(Me.PanelPiastrelle, 1, 1)
        Me.tblStart.Location = New System.Drawing.Point(81, 40)
        Me.tblStart.Margin = New System.Windows.Forms.Padding(0)
        Me.tblStart.Name = "tblStart"
        Me.tblStart.RowCount = 5
        Me.tblStart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblStart.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tblStart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblStart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblStart.Size = New System.Drawing.Size(450, 420)
        Me.tblStart.TabIndex = 0
        '
        'PanelFile
        '
        Me.PanelFile.Controls.Add(Me.LineFile)
        Me.PanelFile.Controls.Add(Me.lblFile)
        Me.PanelFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFile.Location = New System.Drawing.Point(8, 232)
        Me.PanelFile.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelFile.Name = "PanelFile"
        Me.PanelFile.Size = New System.Drawing.Size(434, 180)
        Me.PanelFile.TabIndex = 1
        '
        'LineFile
        '
        Me.LineFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineFile.Location = New System.Drawing.Point(0, 51)
        Me.LineFile.Name = "LineFile"
        Me.LineFile.Size = New System.Drawing.Size(434, 23)
        Me.LineFile.TabIndex = 2
        Me.LineFile.Text = "Line1"
        '
        'lblFile
        '
        Me.lblFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFile.Location = New System.Drawing.Point(0, 0)
        Me.lblFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(434, 51)
        Me.lblFile.TabIndex = 1
        Me.lblFile.Text = "File recenti"
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelPiastrelle
        '
        Me.PanelPiastrelle.Controls.Add(Me.LinePiastrelle)
        Me.PanelPiastrelle.Controls.Add(Me.lblPiastrelle)
        Me.PanelPiastrelle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPiastrelle.Location = New System.Drawing.Point(8, 8)
        Me.PanelPiastrelle.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelPiastrelle.Name = "PanelPiastrelle"
        Me.PanelPiastrelle.Size = New System.Drawing.Size(434, 200)
        Me.PanelPiastrelle.TabIndex = 0
        '
        'LinePiastrelle
        '
        Me.LinePiastrelle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinePiastrelle.Location = New System.Drawing.Point(0, 51)
        Me.LinePiastrelle.Name = "LinePiastrelle"
        Me.LinePiastrelle.Size = New System.Drawing.Size(434, 23)
        Me.LinePiastrelle.TabIndex = 1
        Me.LinePiastrelle.Text = "Line1"
        '
        'lblPiastrelle
        '
        Me.lblPiastrelle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPiastrelle.Location = New System.Drawing.Point(0, 0)
        Me.lblPiastrelle.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPiastrelle.Name = "lblPiastrelle"
        Me.lblPiastrelle.Size = New System.Drawing.Size(434, 51)
        Me.lblPiastrelle.TabIndex = 0
        Me.lblPiastrelle.Text = "Cosa vuoi fare oggi?"
        Me.lblPiastrelle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tblDomande
        '
        Me.tblDomande.ColumnCount = 3
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblDomande.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDomande.Controls.Add(Me.PanelDomande, 1, 1)
        Me.tblDomande.Location = New System.Drawing.Point(546, 48)
        Me.tblDomande.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDomande.Name = "tblDomande"
        Me.tblDomande.RowCount = 3
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDomande.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblDomande.Size = New System.Drawing.Size(450, 420)
        Me.tblDomande.TabIndex = 1
        '
        'PanelDomande
        '
        Me.PanelDomande.Controls.Add(Me.PicIndietro)
        Me.PanelDomande.Controls.Add(Me.LineDomande)
        Me.PanelDomande.Controls.Add(Me.lblIntervento)
        Me.PanelDomande.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDomande.Location = New System.Drawing.Point(8, 8)
        Me.PanelDomande.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDomande.Name = "PanelDomande"
        Me.PanelDomande.Size = New System.Drawing.Size(434, 404)
        Me.PanelDomande.TabIndex = 0
        '
        'PicIndietro
        '
        Me.PicIndietro.Location = New System.Drawing.Point(96, 152)
        Me.PicIndietro.Name = "PicIndietro"
        Me.PicIndietro.Size = New System.Drawing.Size(100, 50)
        Me.PicIndietro.TabIndex = 2
        Me.PicIndietro.TabStop = False
        '
        'LineDomande
        '
        Me.LineDomande.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineDomande.Location = New System.Drawing.Point(0, 51)
        Me.LineDomande.Name = "LineDomande"
        Me.LineDomande.Size = New System.Drawing.Size(434, 23)
        Me.LineDomande.TabIndex = 1
        Me.LineDomande.Text = "Line1"
        '
        'lblIntervento
        '
        Me.lblIntervento.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblIntervento.Location = New System.Drawing.Point(0, 0)
        Me.lblIntervento.Margin = New System.Windows.Forms.Padding(3)
        Me.lblIntervento.Name = "lblIntervento"
        Me.lblIntervento.Size = New System.Drawing.Size(434, 51)
        Me.lblIntervento.TabIndex = 0
        Me.lblIntervento.Text = "Cosa vuoi fare oggi?"
        Me.lblIntervento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblDomande)
        Me.Controls.Add(Me.tblStart)
        Me.Name = "ctrMain"
        Me.Size = New System.Drawing.Size(897, 624)
        Me.tblStart.ResumeLayout(False)
        Me.PanelFile.ResumeLayout(False)
        Me.PanelPiastrelle.ResumeLayout(False)
        Me.tblDomande.ResumeLayout(False)
        Me.PanelDomande.ResumeLayout(False)
        CType(Me.PicIndietro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblStart As TableLayoutPanel
    Private WithEvents PanelPiastrelle As Panel
    Private WithEvents PanelFile As Panel
    Private WithEvents lblFile As Label
    Private WithEvents lblPiastrelle As Label
    Private WithEvents LineFile As DevComponents.DotNetBar.Controls.Line
    Private WithEvents LinePiastrelle As DevComponents.DotNetBar.Controls.Line
    Private WithEvents tblDomande As TableLayoutPanel
    Private WithEvents PanelDomande As Panel
    Private WithEvents LineDomande As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblIntervento As Label
    Friend WithEvents PicIndietro As PictureBox
End Class
