Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStileStruttura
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStileStruttura))
        Me.PanelElementi_Grafica = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.chkRiempimentoSolido = New System.Windows.Forms.CheckBox()
        Me.cmbStile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.butColoreRiempimento = New System.Windows.Forms.Button()
        Me.butColoreBordo = New System.Windows.Forms.Button()
        Me.PanelElementi_Grafica.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelElementi_Grafica
        '
        resources.ApplyResources(Me.PanelElementi_Grafica, "PanelElementi_Grafica")
        Me.PanelElementi_Grafica.BackColor = System.Drawing.Color.White
        Me.PanelElementi_Grafica.Controls.Add(Me.Label3)
        Me.PanelElementi_Grafica.Controls.Add(Me.Label2)
        Me.PanelElementi_Grafica.Controls.Add(Me.ButtonX1)
        Me.PanelElementi_Grafica.Controls.Add(Me.NumericUpDown1)
        Me.PanelElementi_Grafica.Controls.Add(Me.PictureBox9)
        Me.PanelElementi_Grafica.Controls.Add(Me.chkRiempimentoSolido)
        Me.PanelElementi_Grafica.Controls.Add(Me.cmbStile)
        Me.PanelElementi_Grafica.Controls.Add(Me.butColoreRiempimento)
        Me.PanelElementi_Grafica.Controls.Add(Me.butColoreBordo)
        Me.PanelElementi_Grafica.Name = "PanelElementi_Grafica"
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
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PictureBox9
        '
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'chkRiempimentoSolido
        '
        resources.ApplyResources(Me.chkRiempimentoSolido, "chkRiempimentoSolido")
        Me.chkRiempimentoSolido.Name = "chkRiempimentoSolido"
        Me.chkRiempimentoSolido.UseVisualStyleBackColor = True
        '
        'cmbStile
        '
        Me.cmbStile.DisableInternalDrawing = True
        Me.cmbStile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStile.DropDownWidth = 200
        Me.cmbStile.ForeColor = System.Drawing.Color.Black
        Me.cmbStile.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStile, "cmbStile")
        Me.cmbStile.Items.AddRange(New Object() {resources.GetString("cmbStile.Items"), resources.GetString("cmbStile.Items1"), resources.GetString("cmbStile.Items2"), resources.GetString("cmbStile.Items3"), resources.GetString("cmbStile.Items4"), resources.GetString("cmbStile.Items5"), resources.GetString("cmbStile.Items6"), resources.GetString("cmbStile.Items7"), resources.GetString("cmbStile.Items8"), resources.GetString("cmbStile.Items9"), resources.GetString("cmbStile.Items10"), resources.GetString("cmbStile.Items11"), resources.GetString("cmbStile.Items12"), resources.GetString("cmbStile.Items13"), resources.GetString("cmbStile.Items14"), resources.GetString("cmbStile.Items15"), resources.GetString("cmbStile.Items16"), resources.GetString("cmbStile.Items17"), resources.GetString("cmbStile.Items18"), resources.GetString("cmbStile.Items19"), resources.GetString("cmbStile.Items20"), resources.GetString("cmbStile.Items21"), resources.GetString("cmbStile.Items22"), resources.GetString("cmbStile.Items23"), resources.GetString("cmbStile.Items24"), resources.GetString("cmbStile.Items25"), resources.GetString("cmbStile.Items26"), resources.GetString("cmbStile.Items27"), resources.GetString("cmbStile.Items28"), resources.GetString("cmbStile.Items29"), resources.GetString("cmbStile.Items30"), resources.GetString("cmbStile.Items31"), resources.GetString("cmbStile.Items32"), resources.GetString("cmbStile.Items33"), resources.GetString("cmbStile.Items34"), resources.GetString("cmbStile.Items35"), resources.GetString("cmbStile.Items36"), resources.GetString("cmbStile.Items37"), resources.GetString("cmbStile.Items38"), resources.GetString("cmbStile.Items39"), resources.GetString("cmbStile.Items40"), resources.GetString("cmbStile.Items41"), resources.GetString("cmbStile.Items42"), resources.GetString("cmbStile.Items43"), resources.GetString("cmbStile.Items44"), resources.GetString("cmbStile.Items45"), resources.GetString("cmbStile.Items46"), resources.GetString("cmbStile.Items47"), resources.GetString("cmbStile.Items48"), resources.GetString("cmbStile.Items49"), resources.GetString("cmbStile.Items50"), resources.GetString("cmbStile.Items51"), resources.GetString("cmbStile.Items52")})
        Me.cmbStile.Name = "cmbStile"
        '
        'butColoreRiempimento
        '
        Me.butColoreRiempimento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.butColoreRiempimento, "butColoreRiempimento")
        Me.butColoreRiempimento.Name = "butColoreRiempimento"
        Me.butColoreRiempimento.UseVisualStyleBackColor = True
        '
        'butColoreBordo
        '
        Me.butColoreBordo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.butColoreBordo, "butColoreBordo")
        Me.butColoreBordo.Name = "butColoreBordo"
        Me.butColoreBordo.UseVisualStyleBackColor = True
        '
        'ctrStileStruttura
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelElementi_Grafica)
        Me.Name = "ctrStileStruttura"
        Me.PanelElementi_Grafica.ResumeLayout(False)
        Me.PanelElementi_Grafica.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelElementi_Grafica As System.Windows.Forms.Panel
    Public WithEvents chkRiempimentoSolido As System.Windows.Forms.CheckBox
    Public WithEvents cmbStile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents butColoreRiempimento As System.Windows.Forms.Button
    Public WithEvents butColoreBordo As System.Windows.Forms.Button
    Public WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
End Namespace
