<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyIBAN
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrTryNBuyIBAN))
        Me.lblIntestatario = New System.Windows.Forms.Label()
        Me.txtIntestatario = New RensaTra.Controlli.LogicalTextBox()
        Me.txtIBAN = New RensaTra.Controlli.LogicalTextBox()
        Me.lblIBAN = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCognome = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCF = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCognome = New System.Windows.Forms.Label()
        Me.lblCF = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblIntestatario
        '
        resources.ApplyResources(Me.lblIntestatario, "lblIntestatario")
        Me.lblIntestatario.ForeColor = System.Drawing.Color.Black
        Me.lblIntestatario.Name = "lblIntestatario"
        '
        'txtIntestatario
        '
        resources.ApplyResources(Me.txtIntestatario, "txtIntestatario")
        Me.txtIntestatario.Name = "txtIntestatario"
        Me.txtIntestatario.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtIntestatario.TipoArrotondamento = CType(0, Byte)
        Me.txtIntestatario.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtIntestatario.ValoreMaxValidazione = 0R
        Me.txtIntestatario.ValoreMinValidazione = 0R
        '
        'txtIBAN
        '
        resources.ApplyResources(Me.txtIBAN, "txtIBAN")
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtIBAN.TipoArrotondamento = CType(0, Byte)
        Me.txtIBAN.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtIBAN.ValoreMaxValidazione = 0R
        Me.txtIBAN.ValoreMinValidazione = 0R
        '
        'lblIBAN
        '
        resources.ApplyResources(Me.lblIBAN, "lblIBAN")
        Me.lblIBAN.ForeColor = System.Drawing.Color.Black
        Me.lblIBAN.Name = "lblIBAN"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.ForeColor = System.Drawing.Color.Black
        Me.lblNome.Name = "lblNome"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtNome.TipoArrotondamento = CType(0, Byte)
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'txtCognome
        '
        resources.ApplyResources(Me.txtCognome, "txtCognome")
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtCognome.TipoArrotondamento = CType(0, Byte)
        Me.txtCognome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtCognome.ValoreMaxValidazione = 0R
        Me.txtCognome.ValoreMinValidazione = 0R
        '
        'txtCF
        '
        resources.ApplyResources(Me.txtCF, "txtCF")
        Me.txtCF.Name = "txtCF"
        Me.txtCF.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtCF.TipoArrotondamento = CType(0, Byte)
        Me.txtCF.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtCF.ValoreMaxValidazione = 0R
        Me.txtCF.ValoreMinValidazione = 0R
        '
        'lblCognome
        '
        resources.ApplyResources(Me.lblCognome, "lblCognome")
        Me.lblCognome.ForeColor = System.Drawing.Color.Black
        Me.lblCognome.Name = "lblCognome"
        '
        'lblCF
        '
        resources.ApplyResources(Me.lblCF, "lblCF")
        Me.lblCF.ForeColor = System.Drawing.Color.Black
        Me.lblCF.Name = "lblCF"
        '
        'ctrTryNBuyIBAN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblCF)
        Me.Controls.Add(Me.lblCognome)
        Me.Controls.Add(Me.txtCF)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblIBAN)
        Me.Controls.Add(Me.txtIBAN)
        Me.Controls.Add(Me.txtIntestatario)
        Me.Controls.Add(Me.lblIntestatario)
        Me.Name = "ctrTryNBuyIBAN"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents lblIntestatario As Label
    Private WithEvents txtIntestatario As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtIBAN As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblIBAN As Label
    Private WithEvents Label2 As Label
    Private WithEvents lblNome As Label
    Private WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtCognome As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtCF As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblCognome As Label
    Private WithEvents lblCF As Label
End Class
