<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcEditProduttore
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditProduttore))
        Me.PanelAnagrafica = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNote = New RensaTra.Controlli.LogicalTextBox()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.txtSito = New RensaTra.Controlli.LogicalTextBox()
        Me.LinkSito = New System.Windows.Forms.LinkLabel()
        Me.txtFax = New RensaTra.Controlli.LogicalTextBox()
        Me.LinkMail = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTel = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMail = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelAnagrafica.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelAnagrafica
        '
        Me.PanelAnagrafica.Controls.Add(Me.Label2)
        Me.PanelAnagrafica.Controls.Add(Me.txtNote)
        Me.PanelAnagrafica.Controls.Add(Me.pictureBox)
        Me.PanelAnagrafica.Controls.Add(Me.txtSito)
        Me.PanelAnagrafica.Controls.Add(Me.LinkSito)
        Me.PanelAnagrafica.Controls.Add(Me.txtFax)
        Me.PanelAnagrafica.Controls.Add(Me.LinkMail)
        Me.PanelAnagrafica.Controls.Add(Me.Label5)
        Me.PanelAnagrafica.Controls.Add(Me.Label15)
        Me.PanelAnagrafica.Controls.Add(Me.txtTel)
        Me.PanelAnagrafica.Controls.Add(Me.txtMail)
        Me.PanelAnagrafica.Controls.Add(Me.Label4)
        Me.PanelAnagrafica.Controls.Add(Me.txtNome)
        Me.PanelAnagrafica.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelAnagrafica, "PanelAnagrafica")
        Me.PanelAnagrafica.Name = "PanelAnagrafica"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.AutoValidazione = True
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.Name = "txtNote"
        Me.txtNote.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtNote.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtNote.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtNote.ValoreMaxValidazione = 0R
        Me.txtNote.ValoreMinValidazione = 0R
        '
        'pictureBox
        '
        resources.ApplyResources(Me.pictureBox, "pictureBox")
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.Name = "pictureBox"
        '
        'txtSito
        '
        resources.ApplyResources(Me.txtSito, "txtSito")
        Me.txtSito.AutoValidazione = True
        Me.txtSito.BackColor = System.Drawing.SystemColors.Window
        Me.txtSito.Name = "txtSito"
        Me.txtSito.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtSito.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtSito.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtSito.ValoreMaxValidazione = 0R
        Me.txtSito.ValoreMinValidazione = 0R
        '
        'LinkSito
        '
        resources.ApplyResources(Me.LinkSito, "LinkSito")
        Me.LinkSito.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSito.LinkColor = System.Drawing.Color.Black
        Me.LinkSito.Name = "LinkSito"
        Me.LinkSito.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkSito, resources.GetString("LinkSito.ToolTip"))
        '
        'txtFax
        '
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.AutoValidazione = True
        Me.txtFax.BackColor = System.Drawing.SystemColors.Window
        Me.txtFax.Name = "txtFax"
        Me.txtFax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtFax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtFax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtFax.ValoreMaxValidazione = 0R
        Me.txtFax.ValoreMinValidazione = 0R
        '
        'LinkMail
        '
        resources.ApplyResources(Me.LinkMail, "LinkMail")
        Me.LinkMail.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkMail.LinkColor = System.Drawing.Color.Black
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkMail, resources.GetString("LinkMail.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtTel
        '
        resources.ApplyResources(Me.txtTel, "txtTel")
        Me.txtTel.AutoValidazione = True
        Me.txtTel.BackColor = System.Drawing.SystemColors.Window
        Me.txtTel.Name = "txtTel"
        Me.txtTel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtTel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtTel.ValoreMaxValidazione = 0R
        Me.txtTel.ValoreMinValidazione = 0R
        '
        'txtMail
        '
        resources.ApplyResources(Me.txtMail, "txtMail")
        Me.txtMail.AutoValidazione = True
        Me.txtMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtMail.Name = "txtMail"
        Me.txtMail.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtMail.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtMail.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtMail.ValoreMaxValidazione = 0R
        Me.txtMail.ValoreMinValidazione = 0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.AutoValidazione = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.IsRequired = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'UcEditProduttore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelAnagrafica)
        Me.Name = "UcEditProduttore"
        Me.PanelAnagrafica.ResumeLayout(False)
        Me.PanelAnagrafica.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelAnagrafica As Panel
    Friend WithEvents txtSito As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtMail As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTel As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As Label
    Public WithEvents LinkMail As LinkLabel
    Public WithEvents Label15 As Label
    Public WithEvents LinkSito As LinkLabel
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents txtNote As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As Label
    Public WithEvents ToolTip1 As ToolTip
End Class
