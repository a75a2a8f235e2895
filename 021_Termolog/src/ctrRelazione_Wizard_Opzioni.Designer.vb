<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_Opzioni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_Opzioni))
        Me.chkHPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRaffPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkModello = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkCCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWObbligoServ = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkHNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCNonCollegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkHPresente
        '
        resources.ApplyResources(Me.chkHPresente, "chkHPresente")
        '
        '
        '
        Me.chkHPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHPresente.Name = "chkHPresente"
        Me.chkHPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkHCentralizzato
        '
        resources.ApplyResources(Me.chkHCentralizzato, "chkHCentralizzato")
        '
        '
        '
        Me.chkHCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHCentralizzato.Name = "chkHCentralizzato"
        Me.chkHCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWCentralizzato
        '
        resources.ApplyResources(Me.chkWCentralizzato, "chkWCentralizzato")
        '
        '
        '
        Me.chkWCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWCentralizzato.Name = "chkWCentralizzato"
        Me.chkWCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkRaffPresente
        '
        resources.ApplyResources(Me.chkRaffPresente, "chkRaffPresente")
        '
        '
        '
        Me.chkRaffPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRaffPresente.Name = "chkRaffPresente"
        Me.chkRaffPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWPresente
        '
        resources.ApplyResources(Me.chkWPresente, "chkWPresente")
        '
        '
        '
        Me.chkWPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWPresente.Name = "chkWPresente"
        Me.chkWPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkModello
        '
        resources.ApplyResources(Me.chkModello, "chkModello")
        '
        '
        '
        Me.chkModello.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkModello.Name = "chkModello"
        Me.chkModello.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkCCentralizzato
        '
        resources.ApplyResources(Me.chkCCentralizzato, "chkCCentralizzato")
        '
        '
        '
        Me.chkCCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCCentralizzato.Name = "chkCCentralizzato"
        Me.chkCCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWObbligoServ
        '
        resources.ApplyResources(Me.chkWObbligoServ, "chkWObbligoServ")
        '
        '
        '
        Me.chkWObbligoServ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWObbligoServ.Name = "chkWObbligoServ"
        Me.chkWObbligoServ.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.chkHNonCollegato, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWNonCollegato, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCNonCollegato, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkHPresente, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkHCentralizzato, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWPresente, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWCentralizzato, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chkWObbligoServ, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRaffPresente, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCCentralizzato, 0, 13)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'chkHNonCollegato
        '
        resources.ApplyResources(Me.chkHNonCollegato, "chkHNonCollegato")
        '
        '
        '
        Me.chkHNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHNonCollegato.Name = "chkHNonCollegato"
        Me.chkHNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWNonCollegato
        '
        resources.ApplyResources(Me.chkWNonCollegato, "chkWNonCollegato")
        '
        '
        '
        Me.chkWNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWNonCollegato.Name = "chkWNonCollegato"
        Me.chkWNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCNonCollegato
        '
        resources.ApplyResources(Me.chkCNonCollegato, "chkCNonCollegato")
        '
        '
        '
        Me.chkCNonCollegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCNonCollegato.Name = "chkCNonCollegato"
        Me.chkCNonCollegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ctrRelazione_Wizard_Opzioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkModello)
        Me.Name = "ctrRelazione_Wizard_Opzioni"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkHPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRaffPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkModello As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkCCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWObbligoServ As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkHNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCNonCollegato As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
