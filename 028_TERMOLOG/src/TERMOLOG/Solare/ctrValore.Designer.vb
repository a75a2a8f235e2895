Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrValore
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
        Me.panelImg = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblValore = New System.Windows.Forms.Label()
        Me.lblSottoTitolo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelImg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblValore, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSottoTitolo, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(93, 150)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'panelImg
        '
        Me.panelImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panelImg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelImg.Location = New System.Drawing.Point(3, 3)
        Me.panelImg.Name = "panelImg"
        Me.panelImg.Size = New System.Drawing.Size(87, 54)
        Me.panelImg.TabIndex = 1
        '
        'lblTitolo
        '
        Me.lblTitolo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.ForeColor = System.Drawing.Color.DarkGray
        Me.lblTitolo.Location = New System.Drawing.Point(26, 60)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(40, 13)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Label1"
        '
        'lblValore
        '
        Me.lblValore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblValore.AutoSize = True
        Me.lblValore.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblValore.Location = New System.Drawing.Point(11, 92)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Size = New System.Drawing.Size(70, 25)
        Me.lblValore.TabIndex = 2
        Me.lblValore.Text = "Label1"
        '
        'lblSottoTitolo
        '
        Me.lblSottoTitolo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSottoTitolo.AutoSize = True
        Me.lblSottoTitolo.Location = New System.Drawing.Point(31, 137)
        Me.lblSottoTitolo.Name = "lblSottoTitolo"
        Me.lblSottoTitolo.Size = New System.Drawing.Size(31, 13)
        Me.lblSottoTitolo.TabIndex = 2
        Me.lblSottoTitolo.Text = "kWh"
        '
        'ctrValore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrValore"
        Me.Size = New System.Drawing.Size(93, 150)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelImg As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents lblValore As System.Windows.Forms.Label
    Friend WithEvents lblSottoTitolo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
