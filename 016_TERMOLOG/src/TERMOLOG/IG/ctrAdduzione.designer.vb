Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAdduzione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAdduzione))
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtDescrizioneAdd = New System.Windows.Forms.TextBox()
        Me.cmbPassoAdduzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtCondLambda = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtDiametroEst = New System.Windows.Forms.TextBox()
        Me.txtDiametroInt = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel1.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtDescrizioneAdd
        '
        resources.ApplyResources(Me.txtDescrizioneAdd, "txtDescrizioneAdd")
        Me.txtDescrizioneAdd.BackColor = System.Drawing.Color.White
        Me.txtDescrizioneAdd.Name = "txtDescrizioneAdd"
        '
        'cmbPassoAdduzione
        '
        Me.cmbPassoAdduzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPassoAdduzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPassoAdduzione.DropDownWidth = 100
        resources.ApplyResources(Me.cmbPassoAdduzione, "cmbPassoAdduzione")
        Me.cmbPassoAdduzione.ForeColor = System.Drawing.Color.Black
        Me.cmbPassoAdduzione.FormattingEnabled = True
        Me.cmbPassoAdduzione.Name = "cmbPassoAdduzione"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Name = "Label58"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'txtCondLambda
        '
        Me.txtCondLambda.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCondLambda, "txtCondLambda")
        Me.txtCondLambda.Name = "txtCondLambda"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'txtDiametroEst
        '
        Me.txtDiametroEst.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDiametroEst, "txtDiametroEst")
        Me.txtDiametroEst.Name = "txtDiametroEst"
        '
        'txtDiametroInt
        '
        Me.txtDiametroInt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDiametroInt, "txtDiametroInt")
        Me.txtDiametroInt.Name = "txtDiametroInt"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.BackColor = System.Drawing.Color.White
        Me.txtModello.Name = "txtModello"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.BackColor = System.Drawing.Color.White
        Me.txtMarca.Name = "txtMarca"
        '
        'cmbElementoArchivio
        '
        resources.ApplyResources(Me.cmbElementoArchivio, "cmbElementoArchivio")
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtCodice)
        Me.Panel1.Controls.Add(Me.cmbElementoArchivio)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.txtDescrizioneAdd)
        Me.Panel1.Controls.Add(Me.txtMarca)
        Me.Panel1.Controls.Add(Me.cmbPassoAdduzione)
        Me.Panel1.Controls.Add(Me.txtModello)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtDiametroInt)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.txtDiametroEst)
        Me.Panel1.Controls.Add(Me.txtCondLambda)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.Label53)
        Me.Panel1.Name = "Panel1"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Image = My.Resources.Resources.find
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PanelTitolo
        '
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'ctrAdduzione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Name = "ctrAdduzione"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizioneAdd As System.Windows.Forms.TextBox
    Friend WithEvents cmbPassoAdduzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtCondLambda As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtDiametroEst As System.Windows.Forms.TextBox
    Friend WithEvents txtDiametroInt As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
End Namespace
