Namespace CAM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCalcoloCAM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCalcoloCAM))
        Me.CtrCriterioCAM1 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM2 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM3 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM4 = New Termolog.CAM.ctrCriterioCAM()
        Me.pnlCriteri = New System.Windows.Forms.Panel()
        Me.pnlCalcolaTutto = New System.Windows.Forms.Panel()
        Me.btnCalcolaTutto = New DevComponents.DotNetBar.ButtonX()
        Me.CtrCriterioCAM9 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM8 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM7 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM6 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM5 = New Termolog.CAM.ctrCriterioCAM()
        Me.CtrCriterioCAM10 = New Termolog.CAM.ctrCriterioCAM()
        Me.pnlCriteri.SuspendLayout()
        Me.pnlCalcolaTutto.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtrCriterioCAM1
        '
        resources.ApplyResources(Me.CtrCriterioCAM1, "CtrCriterioCAM1")
        Me.CtrCriterioCAM1.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM1.Name = "CtrCriterioCAM1"
        '
        'CtrCriterioCAM2
        '
        resources.ApplyResources(Me.CtrCriterioCAM2, "CtrCriterioCAM2")
        Me.CtrCriterioCAM2.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM2.Name = "CtrCriterioCAM2"
        '
        'CtrCriterioCAM3
        '
        resources.ApplyResources(Me.CtrCriterioCAM3, "CtrCriterioCAM3")
        Me.CtrCriterioCAM3.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM3.Name = "CtrCriterioCAM3"
        '
        'CtrCriterioCAM4
        '
        resources.ApplyResources(Me.CtrCriterioCAM4, "CtrCriterioCAM4")
        Me.CtrCriterioCAM4.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM4.Name = "CtrCriterioCAM4"
        '
        'pnlCriteri
        '
        resources.ApplyResources(Me.pnlCriteri, "pnlCriteri")
        Me.pnlCriteri.Controls.Add(Me.pnlCalcolaTutto)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM10)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM9)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM8)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM7)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM6)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM5)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM4)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM3)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM2)
        Me.pnlCriteri.Controls.Add(Me.CtrCriterioCAM1)
        Me.pnlCriteri.Name = "pnlCriteri"
        '
        'pnlCalcolaTutto
        '
        resources.ApplyResources(Me.pnlCalcolaTutto, "pnlCalcolaTutto")
        Me.pnlCalcolaTutto.Controls.Add(Me.btnCalcolaTutto)
        Me.pnlCalcolaTutto.Name = "pnlCalcolaTutto"
        '
        'btnCalcolaTutto
        '
        Me.btnCalcolaTutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcolaTutto.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010BlackWithOrange
        resources.ApplyResources(Me.btnCalcolaTutto, "btnCalcolaTutto")
        Me.btnCalcolaTutto.Name = "btnCalcolaTutto"
        Me.btnCalcolaTutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'CtrCriterioCAM9
        '
        resources.ApplyResources(Me.CtrCriterioCAM9, "CtrCriterioCAM9")
        Me.CtrCriterioCAM9.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM9.Name = "CtrCriterioCAM9"
        '
        'CtrCriterioCAM8
        '
        resources.ApplyResources(Me.CtrCriterioCAM8, "CtrCriterioCAM8")
        Me.CtrCriterioCAM8.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM8.Name = "CtrCriterioCAM8"
        '
        'CtrCriterioCAM7
        '
        resources.ApplyResources(Me.CtrCriterioCAM7, "CtrCriterioCAM7")
        Me.CtrCriterioCAM7.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM7.Name = "CtrCriterioCAM7"
        '
        'CtrCriterioCAM6
        '
        resources.ApplyResources(Me.CtrCriterioCAM6, "CtrCriterioCAM6")
        Me.CtrCriterioCAM6.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM6.Name = "CtrCriterioCAM6"
        '
        'CtrCriterioCAM5
        '
        resources.ApplyResources(Me.CtrCriterioCAM5, "CtrCriterioCAM5")
        Me.CtrCriterioCAM5.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM5.Name = "CtrCriterioCAM5"
        '
        'CtrCriterioCAM10
        '
        resources.ApplyResources(Me.CtrCriterioCAM10, "CtrCriterioCAM10")
        Me.CtrCriterioCAM10.BackColor = System.Drawing.Color.White
        Me.CtrCriterioCAM10.Name = "CtrCriterioCAM10"
        '
        'ctrCalcoloCAM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlCriteri)
        Me.Name = "ctrCalcoloCAM"
        Me.pnlCriteri.ResumeLayout(False)
        Me.pnlCriteri.PerformLayout()
        Me.pnlCalcolaTutto.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents pnlCriteri As Panel
    Private WithEvents CtrCriterioCAM1 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM2 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM3 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM4 As ctrCriterioCAM
    Private WithEvents pnlCalcolaTutto As Panel
    Friend WithEvents btnCalcolaTutto As DevComponents.DotNetBar.ButtonX
    Private WithEvents CtrCriterioCAM9 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM8 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM7 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM6 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM5 As ctrCriterioCAM
    Private WithEvents CtrCriterioCAM10 As ctrCriterioCAM
End Class
End Namespace
