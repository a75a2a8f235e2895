<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_Termoconvettore_Gas
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPotenza = New DevComponents.Editors.DoubleInput()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CtrArchivio_Generatori_Produttore1 = New ctrArchivio_Generatori_Produttore()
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
        Me.txtPotenza.Location = New System.Drawing.Point(112, 272)
        Me.txtPotenza.MinValue = 0.0R
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.Size = New System.Drawing.Size(96, 25)
        Me.txtPotenza.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(214, 275)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "kW"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 272)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Potenza"
        '
        'CtrArchivio_Generatori_Produttore1
        '
        Me.CtrArchivio_Generatori_Produttore1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrArchivio_Generatori_Produttore1.BackColor = System.Drawing.Color.White
        Me.CtrArchivio_Generatori_Produttore1.Combustibile = ""
        Me.CtrArchivio_Generatori_Produttore1.Descrizione = ""
        Me.CtrArchivio_Generatori_Produttore1.Fluido = CType(-1, Short)
        Me.CtrArchivio_Generatori_Produttore1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrArchivio_Generatori_Produttore1.Funzionamento = CType(-1, Short)
        Me.CtrArchivio_Generatori_Produttore1.Installazione = CType(-1, Short)
        Me.CtrArchivio_Generatori_Produttore1.Location = New System.Drawing.Point(0, 0)
        Me.CtrArchivio_Generatori_Produttore1.Marca = ""
        Me.CtrArchivio_Generatori_Produttore1.Modello = ""
        Me.CtrArchivio_Generatori_Produttore1.Name = "CtrArchivio_Generatori_Produttore1"
        Me.CtrArchivio_Generatori_Produttore1.Servizi = CType(-1, Short)
        Me.CtrArchivio_Generatori_Produttore1.Size = New System.Drawing.Size(818, 268)
        Me.CtrArchivio_Generatori_Produttore1.TabIndex = 0
        '
        'ctrArchivio_Generatori_Termoconvettore_Gas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CtrArchivio_Generatori_Produttore1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrArchivio_Generatori_Termoconvettore_Gas"
        Me.Size = New System.Drawing.Size(841, 415)
        CType(Me.txtPotenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrArchivio_Generatori_Produttore1 As ctrArchivio_Generatori_Produttore
    Friend WithEvents txtPotenza As DevComponents.Editors.DoubleInput
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
