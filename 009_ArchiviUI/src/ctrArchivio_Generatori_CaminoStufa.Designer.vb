<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_CaminoStufa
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
        txtPotenza = New DevComponents.Editors.DoubleInput()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        CtrArchivio_Generatori_Produttore1 = New ctrArchivio_Generatori_Produttore()
        cmbTipoBiomassa2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        txtRendimento = New DevComponents.Editors.DoubleInput()
        Label4 = New Label()
        Label5 = New Label()
        CType(txtPotenza, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtRendimento, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' txtPotenza
        ' 
        txtPotenza.BackgroundStyle.Class = "DateTimeInputBackground"
        txtPotenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtPotenza.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        txtPotenza.DisplayFormat = "#,##0.00"
        txtPotenza.Font = New Font("Segoe UI", 10F)
        txtPotenza.Increment = 1R
        txtPotenza.Location = New Point(115, 309)
        txtPotenza.MinValue = 0R
        txtPotenza.Name = "txtPotenza"
        txtPotenza.Size = New Size(96, 52)
        txtPotenza.TabIndex = 2
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI", 10F)
        Label3.ImeMode = ImeMode.NoControl
        Label3.Location = New Point(217, 312)
        Label3.Name = "Label3"
        Label3.Size = New Size(69, 46)
        Label3.TabIndex = 88
        Label3.Text = "kW"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI", 10F)
        Label2.ImeMode = ImeMode.NoControl
        Label2.Location = New Point(6, 312)
        Label2.Name = "Label2"
        Label2.Size = New Size(139, 46)
        Label2.TabIndex = 89
        Label2.Text = "Potenza"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI", 10F)
        Label1.ImeMode = ImeMode.NoControl
        Label1.Location = New Point(6, 276)
        Label1.Name = "Label1"
        Label1.Size = New Size(86, 46)
        Label1.TabIndex = 90
        Label1.Text = "Tipo"
        ' 
        ' CtrArchivio_Generatori_Produttore1
        ' 
        CtrArchivio_Generatori_Produttore1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CtrArchivio_Generatori_Produttore1.BackColor = Color.White
        CtrArchivio_Generatori_Produttore1.Combustibile = ""
        CtrArchivio_Generatori_Produttore1.Descrizione = ""
        CtrArchivio_Generatori_Produttore1.Fluido = -1
        CtrArchivio_Generatori_Produttore1.Font = New Font("Segoe UI", 8.25F)
        CtrArchivio_Generatori_Produttore1.Funzionamento = -1
        CtrArchivio_Generatori_Produttore1.Installazione = -1
        CtrArchivio_Generatori_Produttore1.Location = New Point(3, 3)
        CtrArchivio_Generatori_Produttore1.Marca = ""
        CtrArchivio_Generatori_Produttore1.Modello = ""
        CtrArchivio_Generatori_Produttore1.Name = "CtrArchivio_Generatori_Produttore1"
        CtrArchivio_Generatori_Produttore1.Preferito = True
        CtrArchivio_Generatori_Produttore1.Servizi = -1
        CtrArchivio_Generatori_Produttore1.Size = New Size(654, 268)
        CtrArchivio_Generatori_Produttore1.TabIndex = 0
        ' 
        ' cmbTipoBiomassa2
        ' 
        cmbTipoBiomassa2.DrawMode = DrawMode.OwnerDrawFixed
        cmbTipoBiomassa2.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTipoBiomassa2.FlatStyle = FlatStyle.Flat
        cmbTipoBiomassa2.Font = New Font("Segoe UI", 10F)
        cmbTipoBiomassa2.ForeColor = Color.Black
        cmbTipoBiomassa2.FormattingEnabled = True
        cmbTipoBiomassa2.ItemHeight = 19
        cmbTipoBiomassa2.Items.AddRange(New Object() {"Termocamini, termostufe e termocucine a biomassa a caricamento manuale", "Generatori di calore a biomassa a caricamento manuale aspirati e con ventilatore", "Generatori di calore a biomassa a caricamento automatico con ventilatore", "Generatori di calore a biomassa a condensazione a caricamento automatico con ventilatore", "Caminetti, inserti a focolare chiuso, stufe e cucine a caricamento manuale"})
        cmbTipoBiomassa2.Location = New Point(115, 276)
        cmbTipoBiomassa2.Name = "cmbTipoBiomassa2"
        cmbTipoBiomassa2.Size = New Size(540, 25)
        cmbTipoBiomassa2.TabIndex = 1
        cmbTipoBiomassa2.Visible = False
        ' 
        ' txtRendimento
        ' 
        txtRendimento.BackgroundStyle.Class = "DateTimeInputBackground"
        txtRendimento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtRendimento.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        txtRendimento.DisplayFormat = "#,##0.00"
        txtRendimento.Font = New Font("Segoe UI", 10F)
        txtRendimento.Increment = 1R
        txtRendimento.Location = New Point(115, 343)
        txtRendimento.MinValue = 0R
        txtRendimento.Name = "txtRendimento"
        txtRendimento.Size = New Size(96, 52)
        txtRendimento.TabIndex = 3
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI", 10F)
        Label4.ImeMode = ImeMode.NoControl
        Label4.Location = New Point(217, 346)
        Label4.Name = "Label4"
        Label4.Size = New Size(48, 46)
        Label4.TabIndex = 92
        Label4.Text = "%"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Segoe UI", 10F)
        Label5.ImeMode = ImeMode.NoControl
        Label5.Location = New Point(6, 346)
        Label5.Name = "Label5"
        Label5.Size = New Size(202, 46)
        Label5.TabIndex = 93
        Label5.Text = "Rendimento"
        ' 
        ' ctrArchivio_Generatori_CaminoStufa
        ' 
        AutoScaleDimensions = New SizeF(15F, 37F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        Controls.Add(txtRendimento)
        Controls.Add(Label4)
        Controls.Add(Label5)
        Controls.Add(cmbTipoBiomassa2)
        Controls.Add(txtPotenza)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(CtrArchivio_Generatori_Produttore1)
        Font = New Font("Segoe UI", 8.25F)
        Name = "ctrArchivio_Generatori_CaminoStufa"
        Size = New Size(677, 540)
        CType(txtPotenza, ComponentModel.ISupportInitialize).EndInit()
        CType(txtRendimento, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents txtPotenza As DevComponents.Editors.DoubleInput
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrArchivio_Generatori_Produttore1 As ctrArchivio_Generatori_Produttore
    Friend WithEvents cmbTipoBiomassa2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtRendimento As DevComponents.Editors.DoubleInput
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
