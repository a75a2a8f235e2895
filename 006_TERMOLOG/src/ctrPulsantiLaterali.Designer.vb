<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPulsantiLaterali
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
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnNovità = New System.Windows.Forms.Button()
        Me.btnCTI = New System.Windows.Forms.Button()
        Me.btnTicketRapido = New System.Windows.Forms.Button()
        Me.btnVideocorso = New System.Windows.Forms.Button()
        Me.btnAiuto = New System.Windows.Forms.Button()
        Me.btnLicenza = New System.Windows.Forms.Button()
        Me.btnArchivio = New System.Windows.Forms.Button()
        Me.btnApri = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblPulsanti
        '
        Me.tblPulsanti.ColumnCount = 1
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPulsanti.Controls.Add(Me.btnNovità, 0, 17)
        Me.tblPulsanti.Controls.Add(Me.btnCTI, 0, 15)
        Me.tblPulsanti.Controls.Add(Me.btnTicketRapido, 0, 13)
        Me.tblPulsanti.Controls.Add(Me.btnVideocorso, 0, 11)
        Me.tblPulsanti.Controls.Add(Me.btnAiuto, 0, 9)
        Me.tblPulsanti.Controls.Add(Me.btnLicenza, 0, 7)
        Me.tblPulsanti.Controls.Add(Me.btnArchivio, 0, 5)
        Me.tblPulsanti.Controls.Add(Me.btnApri, 0, 3)
        Me.tblPulsanti.Controls.Add(Me.btnNuovo, 0, 1)
        Me.tblPulsanti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPulsanti.Location = New System.Drawing.Point(0, 0)
        Me.tblPulsanti.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 19
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPulsanti.Size = New System.Drawing.Size(47, 446)
        Me.tblPulsanti.TabIndex = 0
        '
        'btnNovità
        '
        Me.btnNovità.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnNovità.Location = New System.Drawing.Point(0, 290)
        Me.btnNovità.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNovità.Name = "btnNovità"
        Me.btnNovità.Size = New System.Drawing.Size(47, 31)
        Me.btnNovità.TabIndex = 5
        Me.btnNovità.UseVisualStyleBackColor = True
        '
        'btnCTI
        '
        Me.btnCTI.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCTI.Location = New System.Drawing.Point(0, 255)
        Me.btnCTI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCTI.Name = "btnCTI"
        Me.btnCTI.Size = New System.Drawing.Size(47, 31)
        Me.btnCTI.TabIndex = 5
        Me.btnCTI.UseVisualStyleBackColor = True
        '
        'btnTicketRapido
        '
        Me.btnTicketRapido.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTicketRapido.Location = New System.Drawing.Point(0, 220)
        Me.btnTicketRapido.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTicketRapido.Name = "btnTicketRapido"
        Me.btnTicketRapido.Size = New System.Drawing.Size(47, 31)
        Me.btnTicketRapido.TabIndex = 4
        Me.btnTicketRapido.UseVisualStyleBackColor = True
        '
        'btnVideocorso
        '
        Me.btnVideocorso.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnVideocorso.Location = New System.Drawing.Point(0, 185)
        Me.btnVideocorso.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVideocorso.Name = "btnVideocorso"
        Me.btnVideocorso.Size = New System.Drawing.Size(47, 31)
        Me.btnVideocorso.TabIndex = 4
        Me.btnVideocorso.UseVisualStyleBackColor = True
        '
        'btnAiuto
        '
        Me.btnAiuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAiuto.Location = New System.Drawing.Point(0, 150)
        Me.btnAiuto.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAiuto.Name = "btnAiuto"
        Me.btnAiuto.Size = New System.Drawing.Size(47, 31)
        Me.btnAiuto.TabIndex = 3
        Me.btnAiuto.UseVisualStyleBackColor = True
        '
        'btnLicenza
        '
        Me.btnLicenza.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnLicenza.Location = New System.Drawing.Point(0, 115)
        Me.btnLicenza.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLicenza.Name = "btnLicenza"
        Me.btnLicenza.Size = New System.Drawing.Size(47, 31)
        Me.btnLicenza.TabIndex = 3
        Me.btnLicenza.UseVisualStyleBackColor = True
        '
        'btnArchivio
        '
        Me.btnArchivio.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnArchivio.Location = New System.Drawing.Point(0, 80)
        Me.btnArchivio.Margin = New System.Windows.Forms.Padding(0)
        Me.btnArchivio.Name = "btnArchivio"
        Me.btnArchivio.Size = New System.Drawing.Size(47, 31)
        Me.btnArchivio.TabIndex = 2
        Me.btnArchivio.UseVisualStyleBackColor = True
        '
        'btnApri
        '
        Me.btnApri.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnApri.Location = New System.Drawing.Point(0, 45)
        Me.btnApri.Margin = New System.Windows.Forms.Padding(0)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Size = New System.Drawing.Size(47, 31)
        Me.btnApri.TabIndex = 1
        Me.btnApri.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnNuovo.Location = New System.Drawing.Point(0, 10)
        Me.btnNuovo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(47, 31)
        Me.btnNuovo.TabIndex = 0
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'ctrPulsantiLaterali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblPulsanti)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrPulsantiLaterali"
        Me.Size = New System.Drawing.Size(47, 446)
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnNuovo As Button
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents btnApri As Button
    Private WithEvents btnAiuto As Button
    Private WithEvents btnLicenza As Button
    Private WithEvents btnArchivio As Button
    Private WithEvents btnTicketRapido As Button
    Private WithEvents btnVideocorso As Button
    Private WithEvents btnNovità As Button
    Private WithEvents btnCTI As Button
End Class
