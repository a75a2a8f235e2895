<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_Schermature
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_Schermature))
        Me.PanelSchermatureMobili = New System.Windows.Forms.Panel()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.cmbTipoSchermaturaSolare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelTenda = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCoefficienteTrasmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbPosizioneTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelAltro = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbPosizioneSchermatura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTrasparenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelSchedule_Tau = New System.Windows.Forms.Panel()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmbSchedule_ControlloSchermature = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelSchermatureMobili.SuspendLayout()
        Me.PanelTenda.SuspendLayout()
        Me.PanelAltro.SuspendLayout()
        Me.PanelSchedule_Tau.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSchermatureMobili
        '
        resources.ApplyResources(Me.PanelSchermatureMobili, "PanelSchermatureMobili")
        Me.PanelSchermatureMobili.Controls.Add(Me.Label87)
        Me.PanelSchermatureMobili.Controls.Add(Me.cmbTipoSchermaturaSolare)
        Me.PanelSchermatureMobili.Name = "PanelSchermatureMobili"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        '
        'cmbTipoSchermaturaSolare
        '
        Me.cmbTipoSchermaturaSolare.DisplayMember = "Text"
        Me.cmbTipoSchermaturaSolare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSchermaturaSolare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSchermaturaSolare.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSchermaturaSolare.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoSchermaturaSolare, "cmbTipoSchermaturaSolare")
        Me.cmbTipoSchermaturaSolare.Name = "cmbTipoSchermaturaSolare"
        Me.cmbTipoSchermaturaSolare.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelTenda
        '
        resources.ApplyResources(Me.PanelTenda, "PanelTenda")
        Me.PanelTenda.Controls.Add(Me.Label4)
        Me.PanelTenda.Controls.Add(Me.cmbCoefficienteTrasmissione)
        Me.PanelTenda.Controls.Add(Me.Label3)
        Me.PanelTenda.Controls.Add(Me.Label2)
        Me.PanelTenda.Controls.Add(Me.cmbPosizioneTenda)
        Me.PanelTenda.Controls.Add(Me.cmbTipoTenda)
        Me.PanelTenda.Name = "PanelTenda"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbCoefficienteTrasmissione
        '
        Me.cmbCoefficienteTrasmissione.DisplayMember = "Text"
        Me.cmbCoefficienteTrasmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCoefficienteTrasmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCoefficienteTrasmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbCoefficienteTrasmissione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCoefficienteTrasmissione, "cmbCoefficienteTrasmissione")
        Me.cmbCoefficienteTrasmissione.Name = "cmbCoefficienteTrasmissione"
        Me.cmbCoefficienteTrasmissione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbPosizioneTenda
        '
        Me.cmbPosizioneTenda.DisplayMember = "Text"
        Me.cmbPosizioneTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneTenda.DropDownWidth = 329
        Me.cmbPosizioneTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneTenda.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPosizioneTenda, "cmbPosizioneTenda")
        Me.cmbPosizioneTenda.Name = "cmbPosizioneTenda"
        Me.cmbPosizioneTenda.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbTipoTenda
        '
        Me.cmbTipoTenda.DisplayMember = "Text"
        Me.cmbTipoTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTenda.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoTenda, "cmbTipoTenda")
        Me.cmbTipoTenda.Name = "cmbTipoTenda"
        Me.cmbTipoTenda.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelAltro
        '
        resources.ApplyResources(Me.PanelAltro, "PanelAltro")
        Me.PanelAltro.Controls.Add(Me.Label6)
        Me.PanelAltro.Controls.Add(Me.cmbPosizioneSchermatura)
        Me.PanelAltro.Controls.Add(Me.Label8)
        Me.PanelAltro.Controls.Add(Me.cmbTrasparenza)
        Me.PanelAltro.Controls.Add(Me.Label7)
        Me.PanelAltro.Controls.Add(Me.cmbColore)
        Me.PanelAltro.Name = "PanelAltro"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbPosizioneSchermatura
        '
        Me.cmbPosizioneSchermatura.DisplayMember = "Text"
        Me.cmbPosizioneSchermatura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneSchermatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneSchermatura.DropDownWidth = 450
        Me.cmbPosizioneSchermatura.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneSchermatura.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPosizioneSchermatura, "cmbPosizioneSchermatura")
        Me.cmbPosizioneSchermatura.Name = "cmbPosizioneSchermatura"
        Me.cmbPosizioneSchermatura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbTrasparenza
        '
        Me.cmbTrasparenza.DisplayMember = "Text"
        Me.cmbTrasparenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTrasparenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrasparenza.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasparenza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTrasparenza, "cmbTrasparenza")
        Me.cmbTrasparenza.Name = "cmbTrasparenza"
        Me.cmbTrasparenza.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelSchedule_Tau
        '
        resources.ApplyResources(Me.PanelSchedule_Tau, "PanelSchedule_Tau")
        Me.PanelSchedule_Tau.Controls.Add(Me.Label106)
        Me.PanelSchedule_Tau.Controls.Add(Me.cmbSchedule_ControlloSchermature)
        Me.PanelSchedule_Tau.Name = "PanelSchedule_Tau"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'cmbSchedule_ControlloSchermature
        '
        Me.cmbSchedule_ControlloSchermature.DisplayMember = "Text"
        Me.cmbSchedule_ControlloSchermature.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchedule_ControlloSchermature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchedule_ControlloSchermature.ForeColor = System.Drawing.Color.Black
        Me.cmbSchedule_ControlloSchermature.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSchedule_ControlloSchermature, "cmbSchedule_ControlloSchermature")
        Me.cmbSchedule_ControlloSchermature.Name = "cmbSchedule_ControlloSchermature"
        Me.cmbSchedule_ControlloSchermature.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ctrConfronta_Schermature
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelSchedule_Tau)
        Me.Controls.Add(Me.PanelAltro)
        Me.Controls.Add(Me.PanelTenda)
        Me.Controls.Add(Me.PanelSchermatureMobili)
        Me.Name = "ctrConfronta_Schermature"
        Me.PanelSchermatureMobili.ResumeLayout(False)
        Me.PanelSchermatureMobili.PerformLayout()
        Me.PanelTenda.ResumeLayout(False)
        Me.PanelTenda.PerformLayout()
        Me.PanelAltro.ResumeLayout(False)
        Me.PanelAltro.PerformLayout()
        Me.PanelSchedule_Tau.ResumeLayout(False)
        Me.PanelSchedule_Tau.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label87 As Label
    Private WithEvents cmbTipoSchermaturaSolare As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents PanelSchermatureMobili As Panel
    Friend WithEvents PanelTenda As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbCoefficienteTrasmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbPosizioneTenda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoTenda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelAltro As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbTrasparenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbPosizioneSchermatura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelSchedule_Tau As Panel
    Friend WithEvents Label106 As Label
    Friend WithEvents cmbSchedule_ControlloSchermature As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
