<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_GaiaGrafico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_GaiaGrafico))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblRisc = New DevComponents.DotNetBar.LabelX()
        Me.lblRaff = New DevComponents.DotNetBar.LabelX()
        Me.lbllocale = New DevComponents.DotNetBar.LabelX()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.BackgroundImage = My.Resources.Resources.LOGO_GAIA2
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.Location = New System.Drawing.Point(16, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(154, 205)
        Me.Panel1.TabIndex = 1
        '
        'lblRisc
        '
        Me.lblRisc.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRisc.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblRisc.Location = New System.Drawing.Point(176, 55)
        Me.lblRisc.Name = "lblRisc"
        Me.lblRisc.Size = New System.Drawing.Size(820, 91)
        Me.lblRisc.TabIndex = 2
        Me.lblRisc.Text = resources.GetString("lblRisc.Text")
        Me.lblRisc.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblRisc.WordWrap = True
        '
        'lblRaff
        '
        Me.lblRaff.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRaff.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblRaff.Location = New System.Drawing.Point(176, 152)
        Me.lblRaff.Name = "lblRaff"
        Me.lblRaff.Size = New System.Drawing.Size(820, 85)
        Me.lblRaff.TabIndex = 2
        Me.lblRaff.Text = resources.GetString("lblRaff.Text")
        Me.lblRaff.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblRaff.WordWrap = True
        '
        'lbllocale
        '
        Me.lbllocale.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbllocale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbllocale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lbllocale.Location = New System.Drawing.Point(176, 16)
        Me.lbllocale.Name = "lbllocale"
        Me.lbllocale.Size = New System.Drawing.Size(820, 33)
        Me.lbllocale.TabIndex = 3
        Me.lbllocale.Text = "Il grafico mostra ora per ora il carico richiesto per riscaldare (in rosso) e raf" & _
    "frescare (in blu) il locale "
        Me.lbllocale.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lbllocale.WordWrap = True
        '
        'ctrRisultati_GaiaGrafico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lbllocale)
        Me.Controls.Add(Me.lblRaff)
        Me.Controls.Add(Me.lblRisc)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_GaiaGrafico"
        Me.Size = New System.Drawing.Size(1058, 247)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblRisc As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblRaff As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbllocale As DevComponents.DotNetBar.LabelX
End Class
