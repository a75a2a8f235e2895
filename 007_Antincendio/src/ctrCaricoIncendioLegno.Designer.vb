<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCaricoIncendioLegno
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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel
        Me.cmbDensità = New Antincendio.CompilaCombo
        Me.txtSuperficie = New Antincendio.CompilaNumero
        Me.cmbTipo = New Antincendio.CompilaCombo
        Me.chkLegno = New Antincendio.CompilaCheckBox
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.Controls.Add(Me.cmbDensità, 1, 3)
        Me.tbl.Controls.Add(Me.txtSuperficie, 1, 1)
        Me.tbl.Controls.Add(Me.cmbTipo, 1, 2)
        Me.tbl.Controls.Add(Me.chkLegno, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 4
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(629, 161)
        Me.tbl.TabIndex = 0
        '
        'cmbDensità
        '
        Me.cmbDensità.AutoSize = True
        Me.cmbDensità.BackColor = System.Drawing.Color.White
        Me.cmbDensità.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbDensità.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbDensità.ForeColor = System.Drawing.Color.Black
        Me.cmbDensità.Location = New System.Drawing.Point(37, 127)
        Me.cmbDensità.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbDensità.Name = "cmbDensità"
        Me.cmbDensità.Size = New System.Drawing.Size(554, 29)
        Me.cmbDensità.TabIndex = 3
        '
        'txtSuperficie
        '
        Me.txtSuperficie.AutoSize = True
        Me.txtSuperficie.BackColor = System.Drawing.Color.White
        Me.txtSuperficie.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSuperficie.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtSuperficie.ForeColor = System.Drawing.Color.Black
        Me.txtSuperficie.Location = New System.Drawing.Point(37, 55)
        Me.txtSuperficie.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtSuperficie.Name = "txtSuperficie"
        Me.txtSuperficie.Size = New System.Drawing.Size(554, 23)
        Me.txtSuperficie.TabIndex = 1
        '
        'cmbTipo
        '
        Me.cmbTipo.AutoSize = True
        Me.cmbTipo.BackColor = System.Drawing.Color.White
        Me.cmbTipo.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbTipo.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.Location = New System.Drawing.Point(37, 88)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(554, 29)
        Me.cmbTipo.TabIndex = 2
        '
        'chkLegno
        '
        Me.chkLegno.AutoSize = True
        Me.chkLegno.BackColor = System.Drawing.Color.White
        Me.chkLegno.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkLegno.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.chkLegno.ForeColor = System.Drawing.Color.Black
        Me.chkLegno.Location = New System.Drawing.Point(37, 5)
        Me.chkLegno.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.chkLegno.Name = "chkLegno"
        Me.chkLegno.Size = New System.Drawing.Size(554, 40)
        Me.chkLegno.TabIndex = 0
        '
        'ctrCaricoIncendioLegno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrCaricoIncendioLegno"
        Me.Size = New System.Drawing.Size(629, 495)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbDensità As Antincendio.CompilaCombo
    Private WithEvents txtSuperficie As Antincendio.CompilaNumero
    Private WithEvents cmbTipo As Antincendio.CompilaCombo

    Private WithEvents chkLegno As Antincendio.CompilaCheckBox

End Class
