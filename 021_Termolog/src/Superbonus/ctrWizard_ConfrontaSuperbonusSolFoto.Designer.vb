Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusSolFoto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_ConfrontaSuperbonusSolFoto))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.txtNumPannelli = New RensaTra.Controlli.LogicalTextBox()
        Me.txtArea = New RensaTra.Controlli.LogicalTextBox()
        Me.txtAzimut = New RensaTra.Controlli.LogicalTextBox()
        Me.txtInclinazione = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbPannelli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.LogicalLabel1, 0, 0)
        Me.tbl.Controls.Add(Me.LogicalLabel2, 0, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel3, 0, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel4, 0, 4)
        Me.tbl.Controls.Add(Me.LogicalLabel5, 0, 5)
        Me.tbl.Controls.Add(Me.LogicalLabel6, 2, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel7, 2, 4)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 2, 5)
        Me.tbl.Controls.Add(Me.txtNumPannelli, 1, 2)
        Me.tbl.Controls.Add(Me.txtArea, 1, 3)
        Me.tbl.Controls.Add(Me.txtAzimut, 1, 4)
        Me.tbl.Controls.Add(Me.txtInclinazione, 1, 5)
        Me.tbl.Controls.Add(Me.cmbPannelli, 1, 0)
        Me.tbl.Name = "tbl"
        '
        'LogicalLabel1
        '
        resources.ApplyResources(Me.LogicalLabel1, "LogicalLabel1")
        Me.LogicalLabel1.Name = "LogicalLabel1"
        '
        'LogicalLabel2
        '
        resources.ApplyResources(Me.LogicalLabel2, "LogicalLabel2")
        Me.LogicalLabel2.Name = "LogicalLabel2"
        '
        'LogicalLabel3
        '
        resources.ApplyResources(Me.LogicalLabel3, "LogicalLabel3")
        Me.LogicalLabel3.Name = "LogicalLabel3"
        '
        'LogicalLabel4
        '
        resources.ApplyResources(Me.LogicalLabel4, "LogicalLabel4")
        Me.LogicalLabel4.Name = "LogicalLabel4"
        '
        'LogicalLabel5
        '
        resources.ApplyResources(Me.LogicalLabel5, "LogicalLabel5")
        Me.LogicalLabel5.Name = "LogicalLabel5"
        '
        'LogicalLabel6
        '
        resources.ApplyResources(Me.LogicalLabel6, "LogicalLabel6")
        Me.LogicalLabel6.Name = "LogicalLabel6"
        '
        'LogicalLabel7
        '
        resources.ApplyResources(Me.LogicalLabel7, "LogicalLabel7")
        Me.LogicalLabel7.Name = "LogicalLabel7"
        '
        'LogicalLabel8
        '
        resources.ApplyResources(Me.LogicalLabel8, "LogicalLabel8")
        Me.LogicalLabel8.Name = "LogicalLabel8"
        '
        'txtNumPannelli
        '
        resources.ApplyResources(Me.txtNumPannelli, "txtNumPannelli")
        Me.txtNumPannelli.Name = "txtNumPannelli"
        Me.txtNumPannelli.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNumPannelli.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNumPannelli.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtNumPannelli.ValoreMaxValidazione = 0.0R
        Me.txtNumPannelli.ValoreMinValidazione = 0.0R
        '
        'txtArea
        '
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.Name = "txtArea"
        Me.txtArea.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtArea.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtArea.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtArea.ValoreMaxValidazione = 0.0R
        Me.txtArea.ValoreMinValidazione = 0.0R
        '
        'txtAzimut
        '
        resources.ApplyResources(Me.txtAzimut, "txtAzimut")
        Me.txtAzimut.Name = "txtAzimut"
        Me.txtAzimut.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtAzimut.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtAzimut.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtAzimut.ValoreMaxValidazione = 0.0R
        Me.txtAzimut.ValoreMinValidazione = 0.0R
        '
        'txtInclinazione
        '
        resources.ApplyResources(Me.txtInclinazione, "txtInclinazione")
        Me.txtInclinazione.Name = "txtInclinazione"
        Me.txtInclinazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtInclinazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtInclinazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtInclinazione.ValoreMaxValidazione = 0.0R
        Me.txtInclinazione.ValoreMinValidazione = 0.0R
        '
        'cmbPannelli
        '
        Me.tbl.SetColumnSpan(Me.cmbPannelli, 2)
        Me.cmbPannelli.DisplayMember = "Text"
        Me.cmbPannelli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPannelli.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPannelli, "cmbPannelli")
        Me.cmbPannelli.Name = "cmbPannelli"
        Me.cmbPannelli.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ctrWizard_ConfrontaSuperbonusSolFoto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrWizard_ConfrontaSuperbonusSolFoto"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tbl As TableLayoutPanel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents txtNumPannelli As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtArea As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtAzimut As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtInclinazione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbPannelli As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
