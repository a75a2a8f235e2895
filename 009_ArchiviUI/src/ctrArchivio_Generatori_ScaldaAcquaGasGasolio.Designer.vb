<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_ScaldaAcquaGasGasolio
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
        Me.txtPotenza = New DevComponents.Editors.DoubleInput()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbVersione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CtrArchivio_Generatori_Produttore1 = New ArchiviUI.ctrArchivio_Generatori_Produttore()
        CType(Me.txtPotenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPotenza.Increment = 1.0R
        Me.txtPotenza.Location = New System.Drawing.Point(115, 348)
        Me.txtPotenza.MinValue = 0.0R
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.Size = New System.Drawing.Size(96, 25)
        Me.txtPotenza.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(217, 351)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "kW"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 351)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Potenza"
        '
        'cmbTipo
        '
        Me.cmbTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 19
        Me.cmbTipo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipo.Location = New System.Drawing.Point(115, 276)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(3, 8, 3, 8)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(539, 25)
        Me.cmbTipo.TabIndex = 1
        Me.cmbTipo.WatermarkText = "Tipo di caldaia"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Generatore a gas di tipo istantaneo per sola produzione di acqua calda sanitaria"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Generatore a gas ad accumulo per sola produzione di acqua calda sanitaria"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Bollitore ad accumulo a fuoco diretto"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 279)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 19)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Tipo"
        '
        'cmbVersione
        '
        Me.cmbVersione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVersione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVersione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVersione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbVersione.ForeColor = System.Drawing.Color.Black
        Me.cmbVersione.FormattingEnabled = True
        Me.cmbVersione.ItemHeight = 19
        Me.cmbVersione.Location = New System.Drawing.Point(115, 312)
        Me.cmbVersione.Margin = New System.Windows.Forms.Padding(3, 8, 3, 8)
        Me.cmbVersione.Name = "cmbVersione"
        Me.cmbVersione.Size = New System.Drawing.Size(539, 25)
        Me.cmbVersione.TabIndex = 2
        Me.cmbVersione.WatermarkText = "Versione della caldaia"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 315)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 19)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Versione"
        '
        'CtrArchivio_Generatori_Produttore1
        '
        Me.CtrArchivio_Generatori_Produttore1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        'ctrArchivio_Generatori_ScaldaAcquaGasGasolio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbVersione)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CtrArchivio_Generatori_Produttore1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrArchivio_Generatori_ScaldaAcquaGasGasolio"
        Me.Size = New System.Drawing.Size(657, 482)
        CType(Me.txtPotenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtPotenza As DevComponents.Editors.DoubleInput
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CtrArchivio_Generatori_Produttore1 As ctrArchivio_Generatori_Produttore
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbVersione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
End Class
