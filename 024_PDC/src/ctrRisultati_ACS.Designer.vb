<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_ACS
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
        Me.CtrRisultati_IndicatoreBasso1 = New PDC.ctrRisultati_IndicatoreBasso()
        Me.CtrRisultati_IndicatoreBasso2 = New PDC.ctrRisultati_IndicatoreBasso()
        Me.CtrRisultati_IndicatoreBasso3 = New PDC.ctrRisultati_IndicatoreBasso()
        Me.SuspendLayout()
        '
        'CtrRisultati_IndicatoreBasso1
        '
        Me.CtrRisultati_IndicatoreBasso1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso1.Location = New System.Drawing.Point(132, 20)
        Me.CtrRisultati_IndicatoreBasso1.Name = "CtrRisultati_IndicatoreBasso1"
        Me.CtrRisultati_IndicatoreBasso1.Size = New System.Drawing.Size(232, 57)
        Me.CtrRisultati_IndicatoreBasso1.TabIndex = 2
        Me.CtrRisultati_IndicatoreBasso1.Titolo = "Potenza per Acqua calda sanitaria"
        Me.CtrRisultati_IndicatoreBasso1.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso1.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreBasso2
        '
        Me.CtrRisultati_IndicatoreBasso2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso2.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso2.Location = New System.Drawing.Point(387, 20)
        Me.CtrRisultati_IndicatoreBasso2.Name = "CtrRisultati_IndicatoreBasso2"
        Me.CtrRisultati_IndicatoreBasso2.Size = New System.Drawing.Size(221, 57)
        Me.CtrRisultati_IndicatoreBasso2.TabIndex = 3
        Me.CtrRisultati_IndicatoreBasso2.Titolo = "Volume di accumulo"
        Me.CtrRisultati_IndicatoreBasso2.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso2.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreBasso3
        '
        Me.CtrRisultati_IndicatoreBasso3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso3.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso3.Location = New System.Drawing.Point(629, 20)
        Me.CtrRisultati_IndicatoreBasso3.Name = "CtrRisultati_IndicatoreBasso3"
        Me.CtrRisultati_IndicatoreBasso3.Size = New System.Drawing.Size(167, 57)
        Me.CtrRisultati_IndicatoreBasso3.TabIndex = 4
        Me.CtrRisultati_IndicatoreBasso3.Titolo = "Superficie scambiatore"
        Me.CtrRisultati_IndicatoreBasso3.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso3.Valore = "5.4"
        '
        'ctrRisultati_ACS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati_IndicatoreBasso3)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreBasso2)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreBasso1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_ACS"
        Me.Size = New System.Drawing.Size(928, 97)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_IndicatoreBasso1 As PDC.ctrRisultati_IndicatoreBasso
    Friend WithEvents CtrRisultati_IndicatoreBasso2 As PDC.ctrRisultati_IndicatoreBasso
    Friend WithEvents CtrRisultati_IndicatoreBasso3 As PDC.ctrRisultati_IndicatoreBasso

End Class
