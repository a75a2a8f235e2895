<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditInail
    Inherits RensaTra.SearchAndEdit.EditControlBase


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditInail))
        Me.PanelAnagrafica = New System.Windows.Forms.Panel
        Me.txtPec = New RensaTra.Controlli.LogicalTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSede = New RensaTra.Controlli.LogicalTextBox
        Me.txtMail = New RensaTra.Controlli.LogicalTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFax = New RensaTra.Controlli.LogicalTextBox
        Me.txtProvincia = New RensaTra.Controlli.LogicalTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTel = New RensaTra.Controlli.LogicalTextBox
        Me.txtCAP = New RensaTra.Controlli.LogicalTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtIndirizzo = New RensaTra.Controlli.LogicalTextBox
        Me.PanelAnagrafica.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelAnagrafica
        '
        Me.PanelAnagrafica.Controls.Add(Me.txtPec)
        Me.PanelAnagrafica.Controls.Add(Me.Label7)
        Me.PanelAnagrafica.Controls.Add(Me.txtSede)
        Me.PanelAnagrafica.Controls.Add(Me.txtMail)
        Me.PanelAnagrafica.Controls.Add(Me.Label1)
        Me.PanelAnagrafica.Controls.Add(Me.Label6)
        Me.PanelAnagrafica.Controls.Add(Me.Label14)
        Me.PanelAnagrafica.Controls.Add(Me.txtFax)
        Me.PanelAnagrafica.Controls.Add(Me.txtProvincia)
        Me.PanelAnagrafica.Controls.Add(Me.Label5)
        Me.PanelAnagrafica.Controls.Add(Me.Label2)
        Me.PanelAnagrafica.Controls.Add(Me.txtTel)
        Me.PanelAnagrafica.Controls.Add(Me.txtCAP)
        Me.PanelAnagrafica.Controls.Add(Me.Label4)
        Me.PanelAnagrafica.Controls.Add(Me.Label3)
        Me.PanelAnagrafica.Controls.Add(Me.txtIndirizzo)
        resources.ApplyResources(Me.PanelAnagrafica, "PanelAnagrafica")
        Me.PanelAnagrafica.Name = "PanelAnagrafica"
        '
        'txtPec
        '
        Me.txtPec.AutoValidazione = True
        resources.ApplyResources(Me.txtPec, "txtPec")
        Me.txtPec.Name = "txtPec"
        Me.txtPec.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPec.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPec.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtPec.ValoreMaxValidazione = 0
        Me.txtPec.ValoreMinValidazione = 0
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'txtSede
        '
        Me.txtSede.AutoValidazione = True
        resources.ApplyResources(Me.txtSede, "txtSede")
        Me.txtSede.IsRequired = True
        Me.txtSede.Name = "txtSede"
        Me.txtSede.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtSede.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSede.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtSede.ValoreMaxValidazione = 0
        Me.txtSede.ValoreMinValidazione = 0
        '
        'txtMail
        '
        Me.txtMail.AutoValidazione = True
        resources.ApplyResources(Me.txtMail, "txtMail")
        Me.txtMail.Name = "txtMail"
        Me.txtMail.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtMail.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtMail.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtMail.ValoreMaxValidazione = 0
        Me.txtMail.ValoreMinValidazione = 0
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        '
        'txtFax
        '
        Me.txtFax.AutoValidazione = True
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        Me.txtFax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtFax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtFax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtFax.ValoreMaxValidazione = 0
        Me.txtFax.ValoreMinValidazione = 0
        '
        'txtProvincia
        '
        Me.txtProvincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.IsReadonly = True
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.ReadOnly = True
        Me.txtProvincia.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtProvincia.TabStop = False
        Me.txtProvincia.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProvincia.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtProvincia.ValoreMaxValidazione = 0
        Me.txtProvincia.ValoreMinValidazione = 0
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'txtTel
        '
        Me.txtTel.AutoValidazione = True
        resources.ApplyResources(Me.txtTel, "txtTel")
        Me.txtTel.Name = "txtTel"
        Me.txtTel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtTel.ValoreMaxValidazione = 0
        Me.txtTel.ValoreMinValidazione = 0
        '
        'txtCAP
        '
        Me.txtCAP.AutoValidazione = True
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.Nullabile = True
        Me.txtCAP.NumeroDecimali = 0
        Me.txtCAP.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCAP.TestoPersonalizzato = "0123456789"
        Me.txtCAP.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCAP.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Personalizzato
        Me.txtCAP.ValoreMaxValidazione = 0
        Me.txtCAP.ValoreMinValidazione = 0
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.AutoValidazione = True
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.IsRequired = True
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtIndirizzo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtIndirizzo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.OpenText
        Me.txtIndirizzo.ValoreMaxValidazione = 0
        Me.txtIndirizzo.ValoreMinValidazione = 0
        '
        'UcEditInail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelAnagrafica)
        Me.Name = "UcEditInail"
        Me.PanelAnagrafica.ResumeLayout(False)
        Me.PanelAnagrafica.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelAnagrafica As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCAP As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtSede As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPec As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMail As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTel As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label


End Class
