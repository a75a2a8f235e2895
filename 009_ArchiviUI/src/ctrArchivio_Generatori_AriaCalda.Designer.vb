<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_AriaCalda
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
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.txtPotenza = New DevComponents.Editors.DoubleInput()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitoloPmax = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtrArchivio_Generatori_Produttore1 = New ctrArchivio_Generatori_Produttore()
        Me.txtPMin = New DevComponents.Editors.DoubleInput()
        Me.lblUMPmin = New System.Windows.Forms.Label()
        Me.lblTitoloPmin = New System.Windows.Forms.Label()
        CType(Me.txtPotenza,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPMin,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'cmbTipo
        '
        Me.cmbTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = true
        Me.cmbTipo.ItemHeight = 19
        Me.cmbTipo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipo.Location = New System.Drawing.Point(115, 273)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(3, 8, 3, 8)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(539, 25)
        Me.cmbTipo.TabIndex = 85
        Me.cmbTipo.WatermarkText = "Tipo di caldaia"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Generatore di aria calda a gas o gasolio funzionamento on-off con bruciatore ad a"& _ 
            "ria soffiata o premiscelato, oppure a camera stagna con ventilatore di tipo B o"& _ 
            " C"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Generatore di aria calda a gas o gasolio funzionamento bistadio o modulante con b"& _ 
            "ruciatore ad aria soffiata o premisc., oppure a camera stagna con ventilatore d"& _ 
            "i tipo B o C"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Generatore di aria calda a gas a condensazione regolazione modulante aria gas"
        '
        'txtPotenza
        '
        '
        '
        '
        Me.txtPotenza.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.txtPotenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenza.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.txtPotenza.DisplayFormat = "#,##0.00"
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtPotenza.Increment = 1
        Me.txtPotenza.Location = New System.Drawing.Point(115, 309)
        Me.txtPotenza.MinValue = 0
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.Size = New System.Drawing.Size(96, 25)
        Me.txtPotenza.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(217, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "kW"
        '
        'lblTitoloPmax
        '
        Me.lblTitoloPmax.AutoSize = true
        Me.lblTitoloPmax.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblTitoloPmax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitoloPmax.Location = New System.Drawing.Point(6, 312)
        Me.lblTitoloPmax.Name = "lblTitoloPmax"
        Me.lblTitoloPmax.Size = New System.Drawing.Size(86, 19)
        Me.lblTitoloPmax.TabIndex = 82
        Me.lblTitoloPmax.Text = "Potenza max"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 19)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Tipo"
        '
        'CtrArchivio_Generatori_Produttore1
        '
        Me.CtrArchivio_Generatori_Produttore1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CtrArchivio_Generatori_Produttore1.BackColor = System.Drawing.Color.White
        Me.CtrArchivio_Generatori_Produttore1.Combustibile = ""
        Me.CtrArchivio_Generatori_Produttore1.Descrizione = ""
        Me.CtrArchivio_Generatori_Produttore1.Fluido = -1
        Me.CtrArchivio_Generatori_Produttore1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrArchivio_Generatori_Produttore1.Funzionamento = -1
        Me.CtrArchivio_Generatori_Produttore1.Installazione = -1
        Me.CtrArchivio_Generatori_Produttore1.Location = New System.Drawing.Point(3, 3)
        Me.CtrArchivio_Generatori_Produttore1.Marca = ""
        Me.CtrArchivio_Generatori_Produttore1.Modello = ""
        Me.CtrArchivio_Generatori_Produttore1.Name = "CtrArchivio_Generatori_Produttore1"
        Me.CtrArchivio_Generatori_Produttore1.Servizi = -1
        Me.CtrArchivio_Generatori_Produttore1.Size = New System.Drawing.Size(654, 268)
        Me.CtrArchivio_Generatori_Produttore1.TabIndex = 0
        '
        'txtPMin
        '
        '
        '
        '
        Me.txtPMin.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.txtPMin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPMin.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.txtPMin.DisplayFormat = "#,##0.00"
        Me.txtPMin.Enabled = false
        Me.txtPMin.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtPMin.Increment = 1
        Me.txtPMin.Location = New System.Drawing.Point(115, 344)
        Me.txtPMin.MinValue = 0
        Me.txtPMin.Name = "txtPMin"
        Me.txtPMin.Size = New System.Drawing.Size(96, 25)
        Me.txtPMin.TabIndex = 86
        '
        'lblUMPmin
        '
        Me.lblUMPmin.AutoSize = true
        Me.lblUMPmin.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblUMPmin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMPmin.Location = New System.Drawing.Point(217, 347)
        Me.lblUMPmin.Name = "lblUMPmin"
        Me.lblUMPmin.Size = New System.Drawing.Size(29, 19)
        Me.lblUMPmin.TabIndex = 87
        Me.lblUMPmin.Text = "kW"
        '
        'lblTitoloPmin
        '
        Me.lblTitoloPmin.AutoSize = true
        Me.lblTitoloPmin.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblTitoloPmin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitoloPmin.Location = New System.Drawing.Point(6, 347)
        Me.lblTitoloPmin.Name = "lblTitoloPmin"
        Me.lblTitoloPmin.Size = New System.Drawing.Size(84, 19)
        Me.lblTitoloPmin.TabIndex = 88
        Me.lblTitoloPmin.Text = "Potenza min"
        '
        'ctrArchivio_Generatori_AriaCalda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = true
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtPMin)
        Me.Controls.Add(Me.lblUMPmin)
        Me.Controls.Add(Me.lblTitoloPmin)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitoloPmax)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CtrArchivio_Generatori_Produttore1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrArchivio_Generatori_AriaCalda"
        Me.Size = New System.Drawing.Size(657, 482)
        CType(Me.txtPotenza,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPMin,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents txtPotenza As DevComponents.Editors.DoubleInput
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitoloPmax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrArchivio_Generatori_Produttore1 As ctrArchivio_Generatori_Produttore
    Friend WithEvents txtPMin As DevComponents.Editors.DoubleInput
    Friend WithEvents lblUMPmin As System.Windows.Forms.Label
    Friend WithEvents lblTitoloPmin As System.Windows.Forms.Label

End Class
