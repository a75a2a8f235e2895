<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIndicatoreConsumoEffettivo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIndicatoreConsumoEffettivo))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitoloH = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblTitoloW = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.lblTitoloC = New System.Windows.Forms.Label()
        Me.lblTitoloV = New System.Windows.Forms.Label()
        Me.lblTitoloI = New System.Windows.Forms.Label()
        Me.lblTitoloT = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.lblV = New System.Windows.Forms.Label()
        Me.lblI = New System.Windows.Forms.Label()
        Me.lblT = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloH, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblH, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloW, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblW, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloC, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloV, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloI, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloT, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblC, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblV, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblI, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblT, 1, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Name = "Label1"
        '
        'lblTitoloH
        '
        resources.ApplyResources(Me.lblTitoloH, "lblTitoloH")
        Me.lblTitoloH.Name = "lblTitoloH"
        '
        'lblH
        '
        resources.ApplyResources(Me.lblH, "lblH")
        Me.lblH.Name = "lblH"
        '
        'lblTitoloW
        '
        resources.ApplyResources(Me.lblTitoloW, "lblTitoloW")
        Me.lblTitoloW.Name = "lblTitoloW"
        '
        'lblW
        '
        resources.ApplyResources(Me.lblW, "lblW")
        Me.lblW.Name = "lblW"
        '
        'lblTitoloC
        '
        resources.ApplyResources(Me.lblTitoloC, "lblTitoloC")
        Me.lblTitoloC.Name = "lblTitoloC"
        '
        'lblTitoloV
        '
        resources.ApplyResources(Me.lblTitoloV, "lblTitoloV")
        Me.lblTitoloV.Name = "lblTitoloV"
        '
        'lblTitoloI
        '
        resources.ApplyResources(Me.lblTitoloI, "lblTitoloI")
        Me.lblTitoloI.Name = "lblTitoloI"
        '
        'lblTitoloT
        '
        resources.ApplyResources(Me.lblTitoloT, "lblTitoloT")
        Me.lblTitoloT.Name = "lblTitoloT"
        '
        'lblC
        '
        resources.ApplyResources(Me.lblC, "lblC")
        Me.lblC.Name = "lblC"
        '
        'lblV
        '
        resources.ApplyResources(Me.lblV, "lblV")
        Me.lblV.Name = "lblV"
        '
        'lblI
        '
        resources.ApplyResources(Me.lblI, "lblI")
        Me.lblI.Name = "lblI"
        '
        'lblT
        '
        resources.ApplyResources(Me.lblT, "lblT")
        Me.lblT.Name = "lblT"
        '
        'ctrIndicatoreConsumoEffettivo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Name = "ctrIndicatoreConsumoEffettivo"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblTitoloH As Label
    Friend WithEvents lblH As Label
    Friend WithEvents lblTitoloW As Label
    Friend WithEvents lblW As Label
    Friend WithEvents lblTitoloC As Label
    Friend WithEvents lblTitoloV As Label
    Friend WithEvents lblTitoloI As Label
    Friend WithEvents lblTitoloT As Label
    Friend WithEvents lblC As Label
    Friend WithEvents lblV As Label
    Friend WithEvents lblI As Label
    Friend WithEvents lblT As Label
End Class
