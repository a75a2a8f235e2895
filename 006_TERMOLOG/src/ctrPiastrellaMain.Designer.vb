<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPiastrellaMain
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
  'Non modificarla con l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.tblPiastrella = New System.Windows.Forms.TableLayoutPanel()
    Me.PanelProva = New System.Windows.Forms.PictureBox()
    Me.lblTitolo = New System.Windows.Forms.Label()
    Me.LineFooter = New DevComponents.DotNetBar.Controls.Line()
    Me.lblDescrizione = New System.Windows.Forms.Label()
    Me.PicPiastrella = New System.Windows.Forms.PictureBox()
    Me.tblPiastrella.SuspendLayout()
    CType(Me.PanelProva, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PicPiastrella, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tblPiastrella
    '
    Me.tblPiastrella.ColumnCount = 3
    Me.tblPiastrella.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
    Me.tblPiastrella.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblPiastrella.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
    Me.tblPiastrella.Controls.Add(Me.PanelProva, 2, 4)
    Me.tblPiastrella.Controls.Add(Me.lblTitolo, 0, 4)
    Me.tblPiastrella.Controls.Add(Me.LineFooter, 0, 3)
    Me.tblPiastrella.Controls.Add(Me.lblDescrizione, 1, 0)
    Me.tblPiastrella.Controls.Add(Me.PicPiastrella, 0, 1)
    Me.tblPiastrella.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tblPiastrella.Location = New System.Drawing.Point(0, 0)
    Me.tblPiastrella.Margin = New System.Windows.Forms.Padding(0)
    Me.tblPiastrella.Name = "tblPiastrella"
    Me.tblPiastrella.RowCount = 5
    Me.tblPiastrella.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
    Me.tblPiastrella.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tblPiastrella.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblPiastrella.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tblPiastrella.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
    Me.tblPiastrella.Size = New System.Drawing.Size(346, 171)
    Me.tblPiastrella.TabIndex = 0
    '
    'PanelProva
    '
    Me.PanelProva.Dock = System.Windows.Forms.DockStyle.Right
    Me.PanelProva.Location = New System.Drawing.Point(299, 143)
    Me.PanelProva.Margin = New System.Windows.Forms.Padding(0)
    Me.PanelProva.Name = "PanelProva"
    Me.PanelProva.Size = New System.Drawing.Size(47, 28)
    Me.PanelProva.TabIndex = 6
    Me.PanelProva.TabStop = False
    '
    'lblTitolo
    '
    Me.tblPiastrella.SetColumnSpan(Me.lblTitolo, 2)
    Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblTitolo.Location = New System.Drawing.Point(0, 143)
    Me.lblTitolo.Margin = New System.Windows.Forms.Padding(0)
    Me.lblTitolo.Name = "lblTitolo"
    Me.lblTitolo.Size = New System.Drawing.Size(299, 28)
    Me.lblTitolo.TabIndex = 0
    Me.lblTitolo.Text = "Titolo"
    '
    'LineFooter
    '
    Me.tblPiastrella.SetColumnSpan(Me.LineFooter, 3)
    Me.LineFooter.Dock = System.Windows.Forms.DockStyle.Top
    Me.LineFooter.Location = New System.Drawing.Point(0, 120)
    Me.LineFooter.Margin = New System.Windows.Forms.Padding(0)
    Me.LineFooter.Name = "LineFooter"
    Me.LineFooter.Size = New System.Drawing.Size(346, 23)
    Me.LineFooter.TabIndex = 1
    '
    'lblDescrizione
    '
    Me.lblDescrizione.AutoSize = True
    Me.tblPiastrella.SetColumnSpan(Me.lblDescrizione, 2)
    Me.lblDescrizione.Location = New System.Drawing.Point(71, 3)
    Me.lblDescrizione.Margin = New System.Windows.Forms.Padding(3)
    Me.lblDescrizione.Name = "lblDescrizione"
    Me.lblDescrizione.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
    Me.tblPiastrella.SetRowSpan(Me.lblDescrizione, 3)
    Me.lblDescrizione.Size = New System.Drawing.Size(62, 21)
    Me.lblDescrizione.TabIndex = 5
    Me.lblDescrizione.Text = "Descrizione"
    '
    'PicPiastrella
    '
    Me.PicPiastrella.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.PicPiastrella.Location = New System.Drawing.Point(6, 15)
    Me.PicPiastrella.Margin = New System.Windows.Forms.Padding(0)
    Me.PicPiastrella.Name = "PicPiastrella"
    Me.PicPiastrella.Size = New System.Drawing.Size(55, 80)
    Me.PicPiastrella.TabIndex = 4
    Me.PicPiastrella.TabStop = False
    '
    'ctrPiastrellaMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.tblPiastrella)
    Me.Name = "ctrPiastrellaMain"
    Me.Size = New System.Drawing.Size(346, 171)
    Me.tblPiastrella.ResumeLayout(false)
    Me.tblPiastrella.PerformLayout
    CType(Me.PanelProva, System.ComponentModel.ISupportInitialize).EndInit
    CType(Me.PicPiastrella, System.ComponentModel.ISupportInitialize).EndInit
    Me.ResumeLayout(false)

End Sub

  Private WithEvents tblPiastrella As TableLayoutPanel
  Private WithEvents PicPiastrella As PictureBox
  Private WithEvents lblDescrizione As Label
  Private WithEvents lblTitolo As Label
  Private WithEvents LineFooter As DevComponents.DotNetBar.Controls.Line
  Private WithEvents PanelProva As PictureBox
End Class
