<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Locale_Suggerisci_qinf
    Inherits RensaTra.LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Locale_Suggerisci_qinf))
        Me.butRegistra = New System.Windows.Forms.Button()
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.cmbApplicazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbPorta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblValore = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'butRegistra
        '
        resources.ApplyResources(Me.butRegistra, "butRegistra")
        Me.butRegistra.Name = "butRegistra"
        Me.butRegistra.UseVisualStyleBackColor = True
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = True
        '
        'cmbApplicazione
        '
        Me.cmbApplicazione.DisplayMember = "Text"
        Me.cmbApplicazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbApplicazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbApplicazione, "cmbApplicazione")
        Me.cmbApplicazione.ForeColor = System.Drawing.Color.Black
        Me.cmbApplicazione.FormattingEnabled = True
        Me.cmbApplicazione.Name = "cmbApplicazione"
        Me.cmbApplicazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'cmbPorta
        '
        Me.cmbPorta.DisplayMember = "Text"
        Me.cmbPorta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPorta, "cmbPorta")
        Me.cmbPorta.ForeColor = System.Drawing.Color.Black
        Me.cmbPorta.FormattingEnabled = True
        Me.cmbPorta.Name = "cmbPorta"
        Me.cmbPorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'lblValore
        '
        Me.lblValore.BackColor = System.Drawing.Color.Transparent
        Me.lblValore.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblValore, "lblValore")
        Me.lblValore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValore.Name = "lblValore"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'frm_Locale_Suggerisci_qinf
        '
        Me.AcceptButton = Me.butRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butAnnulla
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblValore)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbPorta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbApplicazione)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.butRegistra)
        Me.Controls.Add(Me.butAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Locale_Suggerisci_qinf"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butRegistra As System.Windows.Forms.Button
    Friend WithEvents butAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmbApplicazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbPorta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents lblValore As Label
    Public WithEvents Label3 As Label
End Class
