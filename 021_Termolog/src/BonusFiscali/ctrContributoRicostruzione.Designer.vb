Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContributoRicostruzione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContributoRicostruzione))
        Me.chkContributo = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.lblContributo = New DevComponents.DotNetBar.LabelX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.txtContributo = New RensaTra.Controlli.LogicalTextBox
        Me.SuspendLayout()
        '
        'chkContributo
        '
        resources.ApplyResources(Me.chkContributo, "chkContributo")
        '
        '
        '
        Me.chkContributo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContributo.Name = "chkContributo"
        Me.chkContributo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblContributo
        '
        resources.ApplyResources(Me.lblContributo, "lblContributo")
        '
        '
        '
        Me.lblContributo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblContributo.Name = "lblContributo"
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX1.WordWrap = True
        '
        'txtContributo
        '
        Me.txtContributo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtContributo, "txtContributo")
        Me.txtContributo.Name = "txtContributo"
        Me.txtContributo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.VALUTA
        Me.txtContributo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtContributo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO
        Me.txtContributo.ValoreMaxValidazione = 0
        Me.txtContributo.ValoreMinValidazione = 0
        '
        'ctrContributoRicostruzione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.lblContributo)
        Me.Controls.Add(Me.chkContributo)
        Me.Controls.Add(Me.txtContributo)
        Me.Name = "ctrContributoRicostruzione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents txtContributo As RensaTra.Controlli.LogicalTextBox
    Private WithEvents chkContributo As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblContributo As DevComponents.DotNetBar.LabelX

End Class
End Namespace
