<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_Teleriscaldamento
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
        Me.txtKem = New DevComponents.Editors.DoubleInput()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtfpren = New DevComponents.Editors.DoubleInput()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtfpnren = New DevComponents.Editors.DoubleInput()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CtrArchivio_Generatori_Produttore1 = New ArchiviUI.ctrArchivio_Generatori_Produttore()
        CType(Me.txtKem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtfpren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtfpnren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtKem
        '
        '
        '
        '
        Me.txtKem.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.txtKem.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtKem.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.txtKem.DisplayFormat = "#,##0.00000"
        Me.txtKem.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtKem.Increment = 1.0R
        Me.txtKem.Location = New System.Drawing.Point(133, 283)
        Me.txtKem.MinValue = 0.0R
        Me.txtKem.Name = "txtKem"
        Me.txtKem.Size = New System.Drawing.Size(96, 25)
        Me.txtKem.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(250, 283)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 19)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "kgCO₂/kWh"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(24, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 19)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "kem"
        '
        'txtfpren
        '
        '
        '
        '
        Me.txtfpren.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.txtfpren.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtfpren.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.txtfpren.DisplayFormat = "#,##0.00000"
        Me.txtfpren.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtfpren.Increment = 1.0R
        Me.txtfpren.Location = New System.Drawing.Point(133, 320)
        Me.txtfpren.MinValue = 0.0R
        Me.txtfpren.Name = "txtfpren"
        Me.txtfpren.Size = New System.Drawing.Size(96, 25)
        Me.txtfpren.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(24, 320)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 19)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "fp,ren"
        '
        'txtfpnren
        '
        '
        '
        '
        Me.txtfpnren.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.txtfpnren.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtfpnren.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.txtfpnren.DisplayFormat = "#,##0.00000"
        Me.txtfpnren.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtfpnren.Increment = 1.0R
        Me.txtfpnren.Location = New System.Drawing.Point(133, 358)
        Me.txtfpnren.MinValue = 0.0R
        Me.txtfpnren.Name = "txtfpnren"
        Me.txtfpnren.Size = New System.Drawing.Size(96, 25)
        Me.txtfpnren.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(24, 358)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 19)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "fp,nren"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(338, 283)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 19)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "fattore di emissione CO2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(250, 323)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(345, 19)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "fattore di conversione in energia primaria rinnovabile"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(250, 358)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(373, 19)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "fattore di conversione in energia primaria non rinnovabile"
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
        Me.CtrArchivio_Generatori_Produttore1.Location = New System.Drawing.Point(21, 12)
        Me.CtrArchivio_Generatori_Produttore1.Marca = ""
        Me.CtrArchivio_Generatori_Produttore1.Modello = ""
        Me.CtrArchivio_Generatori_Produttore1.Name = "CtrArchivio_Generatori_Produttore1"
        Me.CtrArchivio_Generatori_Produttore1.Servizi = -1
        Me.CtrArchivio_Generatori_Produttore1.Size = New System.Drawing.Size(603, 268)
        Me.CtrArchivio_Generatori_Produttore1.TabIndex = 0
        '
        'ctrArchivio_Generatori_Teleriscaldamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtfpnren)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtfpren)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtKem)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CtrArchivio_Generatori_Produttore1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrArchivio_Generatori_Teleriscaldamento"
        Me.Size = New System.Drawing.Size(660, 524)
        CType(Me.txtKem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtfpren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtfpnren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtKem As DevComponents.Editors.DoubleInput
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CtrArchivio_Generatori_Produttore1 As ctrArchivio_Generatori_Produttore
    Friend WithEvents txtfpren As DevComponents.Editors.DoubleInput
    Friend WithEvents Label4 As Label
    Friend WithEvents txtfpnren As DevComponents.Editors.DoubleInput
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
End Class
