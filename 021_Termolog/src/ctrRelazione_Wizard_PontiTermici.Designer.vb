<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_PontiTermici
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_PontiTermici))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtU_angoli = New System.Windows.Forms.TextBox()
        Me.cmbAngoli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbSoffitto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSerramenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtU_soffitto = New System.Windows.Forms.TextBox()
        Me.txtU_pavimento = New System.Windows.Forms.TextBox()
        Me.txtU_serramenti = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkHNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkWNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWObbligoServ = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRaffPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtU_angoli, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbAngoli, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSerramenti, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtU_soffitto, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtU_pavimento, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtU_serramenti, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 3, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 3, 13)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label7, 6)
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Image = My.Resources.Resources.serramenti1
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Image = My.Resources.Resources.angolo_parete
        Me.Label6.Name = "Label6"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Image = My.Resources.Resources.pavimento1
        Me.Label23.Name = "Label23"
        '
        'txtU_angoli
        '
        resources.ApplyResources(Me.txtU_angoli, "txtU_angoli")
        Me.txtU_angoli.Name = "txtU_angoli"
        Me.ToolTip1.SetToolTip(Me.txtU_angoli, resources.GetString("txtU_angoli.ToolTip"))
        '
        'cmbAngoli
        '
        resources.ApplyResources(Me.cmbAngoli, "cmbAngoli")
        Me.cmbAngoli.DisplayMember = "Text"
        Me.cmbAngoli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAngoli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAngoli.DropDownWidth = 300
        Me.cmbAngoli.ForeColor = System.Drawing.Color.Black
        Me.cmbAngoli.FormattingEnabled = True
        Me.cmbAngoli.Name = "cmbAngoli"
        Me.cmbAngoli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ToolTip1.SetToolTip(Me.cmbAngoli, resources.GetString("cmbAngoli.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbSoffitto
        '
        resources.ApplyResources(Me.cmbSoffitto, "cmbSoffitto")
        Me.cmbSoffitto.DisplayMember = "Text"
        Me.cmbSoffitto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto.DropDownWidth = 300
        Me.cmbSoffitto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto.FormattingEnabled = True
        Me.cmbSoffitto.Name = "cmbSoffitto"
        Me.cmbSoffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto, resources.GetString("cmbSoffitto.ToolTip"))
        '
        'cmbPavimento
        '
        resources.ApplyResources(Me.cmbPavimento, "cmbPavimento")
        Me.cmbPavimento.DisplayMember = "Text"
        Me.cmbPavimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento.DropDownWidth = 300
        Me.cmbPavimento.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento.FormattingEnabled = True
        Me.cmbPavimento.Name = "cmbPavimento"
        Me.cmbPavimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ToolTip1.SetToolTip(Me.cmbPavimento, resources.GetString("cmbPavimento.ToolTip"))
        '
        'cmbSerramenti
        '
        resources.ApplyResources(Me.cmbSerramenti, "cmbSerramenti")
        Me.cmbSerramenti.DisplayMember = "Text"
        Me.cmbSerramenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerramenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerramenti.DropDownWidth = 300
        Me.cmbSerramenti.ForeColor = System.Drawing.Color.Black
        Me.cmbSerramenti.FormattingEnabled = True
        Me.cmbSerramenti.Name = "cmbSerramenti"
        Me.cmbSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ToolTip1.SetToolTip(Me.cmbSerramenti, resources.GetString("cmbSerramenti.ToolTip"))
        '
        'txtU_soffitto
        '
        resources.ApplyResources(Me.txtU_soffitto, "txtU_soffitto")
        Me.txtU_soffitto.Name = "txtU_soffitto"
        '
        'txtU_pavimento
        '
        resources.ApplyResources(Me.txtU_pavimento, "txtU_pavimento")
        Me.txtU_pavimento.Name = "txtU_pavimento"
        '
        'txtU_serramenti
        '
        resources.ApplyResources(Me.txtU_serramenti, "txtU_serramenti")
        Me.txtU_serramenti.Name = "txtU_serramenti"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Image = My.Resources.Resources.soffitto1
        Me.Label22.Name = "Label22"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label25, 6)
        Me.Label25.Name = "Label25"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Image = My.Resources.Resources.riscaldamento_24
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Image = My.Resources.Resources.acs2_24
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Image = My.Resources.Resources.raffrescamento_24
        Me.Label14.Name = "Label14"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkHNonCollegato, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHCentralizzato, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHPresente, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'chkHNonCollegato
        '
        resources.ApplyResources(Me.chkHNonCollegato, "chkHNonCollegato")
        '
        '
        '
        Me.chkHNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHNonCollegato.Name = "chkHNonCollegato"
        Me.chkHNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkHCentralizzato
        '
        resources.ApplyResources(Me.chkHCentralizzato, "chkHCentralizzato")
        '
        '
        '
        Me.chkHCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHCentralizzato.Name = "chkHCentralizzato"
        Me.chkHCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkHPresente
        '
        resources.ApplyResources(Me.chkHPresente, "chkHPresente")
        '
        '
        '
        Me.chkHPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHPresente.Name = "chkHPresente"
        Me.chkHPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.chkWNonCollegato, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkWObbligoServ, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkWPresente, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkWCentralizzato, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'chkWNonCollegato
        '
        resources.ApplyResources(Me.chkWNonCollegato, "chkWNonCollegato")
        '
        '
        '
        Me.chkWNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWNonCollegato.Name = "chkWNonCollegato"
        Me.chkWNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkWObbligoServ
        '
        resources.ApplyResources(Me.chkWObbligoServ, "chkWObbligoServ")
        '
        '
        '
        Me.chkWObbligoServ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWObbligoServ.Name = "chkWObbligoServ"
        Me.chkWObbligoServ.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkWPresente
        '
        resources.ApplyResources(Me.chkWPresente, "chkWPresente")
        '
        '
        '
        Me.chkWPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWPresente.Name = "chkWPresente"
        Me.chkWPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkWCentralizzato
        '
        resources.ApplyResources(Me.chkWCentralizzato, "chkWCentralizzato")
        '
        '
        '
        Me.chkWCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWCentralizzato.Name = "chkWCentralizzato"
        Me.chkWCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.chkCNonCollegato, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.chkRaffPresente, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.chkCCentralizzato, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'chkCNonCollegato
        '
        resources.ApplyResources(Me.chkCNonCollegato, "chkCNonCollegato")
        '
        '
        '
        Me.chkCNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCNonCollegato.Name = "chkCNonCollegato"
        Me.chkCNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkRaffPresente
        '
        resources.ApplyResources(Me.chkRaffPresente, "chkRaffPresente")
        '
        '
        '
        Me.chkRaffPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRaffPresente.Name = "chkRaffPresente"
        Me.chkRaffPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'chkCCentralizzato
        '
        resources.ApplyResources(Me.chkCCentralizzato, "chkCCentralizzato")
        '
        '
        '
        Me.chkCCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCCentralizzato.Name = "chkCCentralizzato"
        Me.chkCCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'ctrRelazione_Wizard_PontiTermici
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrRelazione_Wizard_PontiTermici"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbAngoli As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbSoffitto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSerramenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtU_angoli As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtU_soffitto As System.Windows.Forms.TextBox
    Friend WithEvents txtU_pavimento As System.Windows.Forms.TextBox
    Friend WithEvents txtU_serramenti As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkHPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWObbligoServ As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRaffPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
