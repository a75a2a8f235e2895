<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCondividiQR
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
        Me.pictureBoxQR = New System.Windows.Forms.PictureBox()
        Me.labelScansione = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        CType(Me.pictureBoxQR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureBoxQR
        '
        Me.pictureBoxQR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureBoxQR.Location = New System.Drawing.Point(137, 3)
        Me.pictureBoxQR.Name = "pictureBoxQR"
        Me.pictureBoxQR.Size = New System.Drawing.Size(200, 200)
        Me.pictureBoxQR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBoxQR.TabIndex = 0
        Me.pictureBoxQR.TabStop = False
        Me.pictureBoxQR.Visible = False
        '
        'labelScansione
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.labelScansione, 3)
        Me.labelScansione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelScansione.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.labelScansione.Location = New System.Drawing.Point(3, 206)
        Me.labelScansione.Name = "labelScansione"
        Me.labelScansione.Size = New System.Drawing.Size(469, 17)
        Me.labelScansione.TabIndex = 1
        Me.labelScansione.Text = "Scansiona questo codice QR con l'APP TermoTAB"
        Me.labelScansione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pictureBoxQR, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.labelScansione, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(475, 281)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaricamento.Location = New System.Drawing.Point(0, 0)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(475, 281)
        Me.lblCaricamento.TabIndex = 2
        Me.lblCaricamento.Text = "Caricamento..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrCondividiQR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrCondividiQR"
        Me.Size = New System.Drawing.Size(475, 281)
        CType(Me.pictureBoxQR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pictureBoxQR As PictureBox
    Friend WithEvents labelScansione As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblCaricamento As Label
End Class
