Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEfficienzaRadiatori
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrGraficoRisultati2 = New TERMOLOG.Impianti.ctrGraficoRisultati()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbRad = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CtrGraficoRisultati2)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(605, 390)
        Me.Panel1.TabIndex = 10
        '
        'CtrGraficoRisultati2
        '
        Me.CtrGraficoRisultati2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrGraficoRisultati2.Location = New System.Drawing.Point(0, 0)
        Me.CtrGraficoRisultati2.Modificato = False
        Me.CtrGraficoRisultati2.Name = "CtrGraficoRisultati2"
        Me.CtrGraficoRisultati2.PuntiDiLavoro = Nothing
        Me.CtrGraficoRisultati2.Risultati = Nothing
        Me.CtrGraficoRisultati2.Size = New System.Drawing.Size(605, 348)
        Me.CtrGraficoRisultati2.TabIndex = 6
        Me.CtrGraficoRisultati2.Visible = False
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX1.Location = New System.Drawing.Point(0, 348)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(605, 42)
        Me.LabelX1.TabIndex = 8
        Me.LabelX1.Text = "La potenza emessa dal singolo elemento del radiatore {0} da {1} W/m² a {2} W/m², c" & _
    "ioè del {3} %"
        Me.LabelX1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.cmbRad)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(605, 29)
        Me.Panel2.TabIndex = 11
        '
        'cmbRad
        '
        Me.cmbRad.DisplayMember = "Text"
        Me.cmbRad.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbRad.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRad.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRad.ForeColor = System.Drawing.Color.Black
        Me.cmbRad.FormattingEnabled = True
        Me.cmbRad.ItemHeight = 23
        Me.cmbRad.Location = New System.Drawing.Point(0, 0)
        Me.cmbRad.Name = "cmbRad"
        Me.cmbRad.Size = New System.Drawing.Size(605, 29)
        Me.cmbRad.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbRad.TabIndex = 8
        Me.cmbRad.WatermarkBehavior = CType(1, DevComponents.DotNetBar.eWatermarkBehavior)
        Me.cmbRad.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRad.WatermarkText = "seleziona un radiatore da questo elenco"
        '
        'ctrEfficienzaRadiatori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrEfficienzaRadiatori"
        Me.Size = New System.Drawing.Size(605, 419)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrGraficoRisultati2 As TERMOLOG.Impianti.ctrGraficoRisultati
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbRad As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
End Namespace
