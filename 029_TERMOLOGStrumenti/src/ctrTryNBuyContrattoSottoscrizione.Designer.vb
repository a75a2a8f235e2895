<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyContrattoSottoscrizione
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
    'Non modificarla mai nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProva = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCondizioni = New DevComponents.DotNetBar.LabelX()
        Me.chkContratto = New TERMOLOG.Strumenti.ctrTryNBuyCheckContratto()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.tblBottoni.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblBottoni
        '
        Me.tblBottoni.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblBottoni.ColumnCount = 3
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Controls.Add(Me.btnProva, 1, 1)
        Me.tblBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblBottoni.Location = New System.Drawing.Point(0, 404)
        Me.tblBottoni.Margin = New System.Windows.Forms.Padding(0)
        Me.tblBottoni.Name = "tblBottoni"
        Me.tblBottoni.RowCount = 3
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Size = New System.Drawing.Size(503, 76)
        Me.tblBottoni.TabIndex = 4
        '
        'btnProva
        '
        Me.btnProva.AutoSize = True
        Me.btnProva.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProva.Location = New System.Drawing.Point(155, 6)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 64)
        Me.btnProva.TabIndex = 2
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.Controls.Add(Me.lblCondizioni, 1, 2)
        Me.tblMain.Controls.Add(Me.chkContratto, 1, 3)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 4
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(503, 404)
        Me.tblMain.TabIndex = 5
        '
        'lblCondizioni
        '
        Me.lblCondizioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCondizioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCondizioni.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCondizioni.ForeColor = System.Drawing.Color.Black
        Me.lblCondizioni.Location = New System.Drawing.Point(13, 45)
        Me.lblCondizioni.Name = "lblCondizioni"
        Me.lblCondizioni.PaddingLeft = 3
        Me.lblCondizioni.Size = New System.Drawing.Size(477, 222)
        Me.lblCondizioni.TabIndex = 36
        Me.lblCondizioni.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span" & _
    "><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblCondizioni.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'chkContratto
        '
        Me.chkContratto.AutoSize = True
        Me.chkContratto.BackColor = System.Drawing.Color.White
        Me.chkContratto.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkContratto.Location = New System.Drawing.Point(10, 270)
        Me.chkContratto.Margin = New System.Windows.Forms.Padding(0)
        Me.chkContratto.Name = "chkContratto"
        Me.chkContratto.Size = New System.Drawing.Size(483, 134)
        Me.chkContratto.TabIndex = 27
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblTitolo.Location = New System.Drawing.Point(13, 18)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(477, 21)
        Me.lblTitolo.TabIndex = 26
        Me.lblTitolo.Text = "Condizioni dell'attivazione della prova gratuita"
        '
        'ctrTryNBuyContrattoSottoscrizione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblBottoni)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrTryNBuyContrattoSottoscrizione"
        Me.Size = New System.Drawing.Size(503, 480)
        Me.tblBottoni.ResumeLayout(False)
        Me.tblBottoni.PerformLayout()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblBottoni As Windows.Forms.TableLayoutPanel
    Private WithEvents btnProva As TERMOLOG.Strumenti.buttonTryNBuy
    Private WithEvents tblMain As Windows.Forms.TableLayoutPanel
    Private WithEvents chkContratto As TERMOLOG.Strumenti.ctrTryNBuyCheckContratto
    Private WithEvents lblTitolo As System.Windows.Forms.Label
    Private WithEvents lblCondizioni As DevComponents.DotNetBar.LabelX
End Class
