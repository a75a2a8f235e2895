<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsportaRelXCerX
    Inherits Syncfusion.WinForms.Controls.SfForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.chkL10 = New System.Windows.Forms.RadioButton()
        Me.chkAPE = New System.Windows.Forms.RadioButton()
        Me.chkRiqualifica = New System.Windows.Forms.RadioButton()
        Me.chkStatoDiFatto = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnApri = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.chkInterventi = New System.Windows.Forms.CheckBox()
        Me.PanelStato = New System.Windows.Forms.Panel()
        Me.PanelRelXCerx = New System.Windows.Forms.Panel()
        Me.PanelStato.SuspendLayout()
        Me.PanelRelXCerx.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkL10
        '
        Me.chkL10.AutoSize = True
        Me.chkL10.Checked = True
        Me.chkL10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkL10.Location = New System.Drawing.Point(39, 7)
        Me.chkL10.Name = "chkL10"
        Me.chkL10.Size = New System.Drawing.Size(81, 23)
        Me.chkL10.TabIndex = 0
        Me.chkL10.TabStop = True
        Me.chkL10.Text = "Progetto"
        Me.chkL10.UseVisualStyleBackColor = True
        '
        'chkAPE
        '
        Me.chkAPE.AutoSize = True
        Me.chkAPE.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAPE.Location = New System.Drawing.Point(39, 45)
        Me.chkAPE.Name = "chkAPE"
        Me.chkAPE.Size = New System.Drawing.Size(108, 23)
        Me.chkAPE.TabIndex = 0
        Me.chkAPE.TabStop = True
        Me.chkAPE.Text = "Certificazione"
        Me.chkAPE.UseVisualStyleBackColor = True
        '
        'chkRiqualifica
        '
        Me.chkRiqualifica.AutoSize = True
        Me.chkRiqualifica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRiqualifica.Location = New System.Drawing.Point(39, 48)
        Me.chkRiqualifica.Name = "chkRiqualifica"
        Me.chkRiqualifica.Size = New System.Drawing.Size(100, 23)
        Me.chkRiqualifica.TabIndex = 1
        Me.chkRiqualifica.TabStop = True
        Me.chkRiqualifica.Text = "Riqualificato"
        Me.chkRiqualifica.UseVisualStyleBackColor = True
        '
        'chkStatoDiFatto
        '
        Me.chkStatoDiFatto.AutoSize = True
        Me.chkStatoDiFatto.Checked = True
        Me.chkStatoDiFatto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkStatoDiFatto.Location = New System.Drawing.Point(39, 10)
        Me.chkStatoDiFatto.Name = "chkStatoDiFatto"
        Me.chkStatoDiFatto.Size = New System.Drawing.Size(107, 23)
        Me.chkStatoDiFatto.TabIndex = 2
        Me.chkStatoDiFatto.TabStop = True
        Me.chkStatoDiFatto.Text = "Stato di fatto"
        Me.chkStatoDiFatto.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(43, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Quale documento vuoi creare?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(40, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Quale stato dell'edificio vuoi esportare?"
        '
        'btnApri
        '
        Me.btnApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApri.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApri.FocusCuesEnabled = False
        Me.btnApri.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnApri.Location = New System.Drawing.Point(361, 306)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnApri.Size = New System.Drawing.Size(226, 30)
        Me.btnApri.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnApri.TabIndex = 4
        Me.btnApri.Text = "Crea il documento"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAnnulla.Location = New System.Drawing.Point(255, 306)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnAnnulla.Size = New System.Drawing.Size(100, 30)
        Me.btnAnnulla.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "Annulla"
        '
        'chkInterventi
        '
        Me.chkInterventi.AutoSize = True
        Me.chkInterventi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkInterventi.Location = New System.Drawing.Point(59, 249)
        Me.chkInterventi.Name = "chkInterventi"
        Me.chkInterventi.Size = New System.Drawing.Size(244, 23)
        Me.chkInterventi.TabIndex = 5
        Me.chkInterventi.Text = "Crea gli interventi di riqualificazione"
        Me.chkInterventi.UseVisualStyleBackColor = True
        Me.chkInterventi.Visible = False
        '
        'PanelStato
        '
        Me.PanelStato.Controls.Add(Me.chkRiqualifica)
        Me.PanelStato.Controls.Add(Me.chkStatoDiFatto)
        Me.PanelStato.Location = New System.Drawing.Point(20, 161)
        Me.PanelStato.Name = "PanelStato"
        Me.PanelStato.Size = New System.Drawing.Size(257, 88)
        Me.PanelStato.TabIndex = 6
        '
        'PanelRelXCerx
        '
        Me.PanelRelXCerx.Controls.Add(Me.chkAPE)
        Me.PanelRelXCerx.Controls.Add(Me.chkL10)
        Me.PanelRelXCerx.Location = New System.Drawing.Point(20, 51)
        Me.PanelRelXCerx.Name = "PanelRelXCerx"
        Me.PanelRelXCerx.Size = New System.Drawing.Size(256, 85)
        Me.PanelRelXCerx.TabIndex = 7
        '
        'frmEsportaRelXCerX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 365)
        Me.Controls.Add(Me.PanelRelXCerx)
        Me.Controls.Add(Me.PanelStato)
        Me.Controls.Add(Me.chkInterventi)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnApri)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsportaRelXCerX"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Crea un progetto o una certificazione"
        Me.PanelStato.ResumeLayout(False)
        Me.PanelStato.PerformLayout()
        Me.PanelRelXCerx.ResumeLayout(False)
        Me.PanelRelXCerx.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkL10 As RadioButton
    Friend WithEvents chkAPE As RadioButton
    Friend WithEvents chkRiqualifica As RadioButton
    Friend WithEvents chkStatoDiFatto As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkInterventi As CheckBox
    Friend WithEvents PanelStato As Panel
    Friend WithEvents PanelRelXCerx As Panel
End Class
