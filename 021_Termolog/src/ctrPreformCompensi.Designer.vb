<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPreformCompensi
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
        Me.components = New System.ComponentModel.Container()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkSalva = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkApe = New DevComponents.DotNetBar.ButtonX()
        Me.chkL10 = New DevComponents.DotNetBar.ButtonX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.txtValoreMQ = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSupLorda = New RensaTra.Controlli.LogicalTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(305, 253)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(175, 31)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Avvia COMPENSI"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(211, 253)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 31)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Annulla"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'chkSalva
        '
        Me.chkSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSalva.AutoSize = True
        Me.chkSalva.Checked = True
        Me.chkSalva.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSalva.Location = New System.Drawing.Point(22, 257)
        Me.chkSalva.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkSalva.Name = "chkSalva"
        Me.chkSalva.Size = New System.Drawing.Size(90, 23)
        Me.chkSalva.TabIndex = 3
        Me.chkSalva.Text = "Salva il file"
        Me.ToolTip1.SetToolTip(Me.chkSalva, "Seleziona per salvare il file di Compensi nello stesso percorso del file di TERMOL" &
        "OG")
        Me.chkSalva.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Superficie dell'immobile"
        Me.ToolTip1.SetToolTip(Me.Label1, "Indica la superficie dell’unità immobiliare o dell’immobile per il quale calcoli " &
        "il compenso. ")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 56)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(234, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Valore al metro quadro dell'immobile"
        Me.ToolTip1.SetToolTip(Me.Label2, "Indica il valore al metro quadro previsto dal prezzario tipologico in funzione de" &
        "lla tipologia di edificio.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 95)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 19)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Includi nel calcolo del compenso:"
        '
        'chkApe
        '
        Me.chkApe.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.chkApe.Checked = True
        Me.chkApe.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.chkApe.FocusCuesEnabled = False
        Me.chkApe.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkApe.Image = My.Resources.APE_3
        Me.chkApe.ImageFixedSize = New System.Drawing.Size(80, 80)
        Me.chkApe.Location = New System.Drawing.Point(50, 132)
        Me.chkApe.Name = "chkApe"
        Me.chkApe.Size = New System.Drawing.Size(91, 91)
        Me.chkApe.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkApe.TabIndex = 11
        Me.chkApe.Tooltip = "APE ante"
        '
        'chkL10
        '
        Me.chkL10.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.chkL10.Checked = True
        Me.chkL10.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.chkL10.FocusCuesEnabled = False
        Me.chkL10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkL10.Image = My.Resources.progetto_termotecnico_3
        Me.chkL10.ImageFixedSize = New System.Drawing.Size(80, 80)
        Me.chkL10.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.chkL10.Location = New System.Drawing.Point(50, 132)
        Me.chkL10.Name = "chkL10"
        Me.chkL10.Size = New System.Drawing.Size(91, 91)
        Me.chkL10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkL10.TabIndex = 13
        Me.chkL10.Tooltip = "Relazione ex L10"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(437, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 19)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "m²"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(437, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 19)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "€/m²"
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.White
        Me.lblDesc.Location = New System.Drawing.Point(163, 154)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(318, 86)
        Me.lblDesc.TabIndex = 16
        '
        'txtValoreMQ
        '
        Me.txtValoreMQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtValoreMQ.Location = New System.Drawing.Point(314, 53)
        Me.txtValoreMQ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtValoreMQ.Name = "txtValoreMQ"
        Me.txtValoreMQ.Size = New System.Drawing.Size(116, 25)
        Me.txtValoreMQ.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtValoreMQ.TabIndex = 6
        Me.txtValoreMQ.Text = "0"
        Me.txtValoreMQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValoreMQ.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrotondamento
        Me.txtValoreMQ.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtValoreMQ, "Indica il valore al metro quadro previsto dal prezzario tipologico in funzione de" &
        "lla tipologia di edificio.")
        Me.txtValoreMQ.ValoreMaxValidazione = 0R
        Me.txtValoreMQ.ValoreMinValidazione = 0R
        '
        'txtSupLorda
        '
        Me.txtSupLorda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSupLorda.Location = New System.Drawing.Point(314, 14)
        Me.txtSupLorda.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSupLorda.Name = "txtSupLorda"
        Me.txtSupLorda.Size = New System.Drawing.Size(116, 25)
        Me.txtSupLorda.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtSupLorda.TabIndex = 0
        Me.txtSupLorda.Text = "0"
        Me.txtSupLorda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSupLorda.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrotondamento
        Me.txtSupLorda.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtSupLorda, "Indica la superficie dell’unità immobiliare o dell’immobile per il quale calcoli " &
        "il compenso. ")
        Me.txtSupLorda.ValoreMaxValidazione = 0R
        Me.txtSupLorda.ValoreMinValidazione = 0R
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.White
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(163, 132)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(318, 19)
        Me.lblTitolo.TabIndex = 17
        '
        'ctrPreformCompensi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtValoreMQ)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkSalva)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtSupLorda)
        Me.Controls.Add(Me.chkApe)
        Me.Controls.Add(Me.chkL10)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "ctrPreformCompensi"
        Me.Size = New System.Drawing.Size(499, 300)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSupLorda As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents chkSalva As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtValoreMQ As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkApe As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkL10 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblDesc As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblTitolo As Label
End Class
