<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_DashBoard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_DashBoard))
        Me.gridRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBolletta = New System.Windows.Forms.Label()
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridRisultati
        '
        resources.ApplyResources(Me.gridRisultati, "gridRisultati")
        Me.gridRisultati.Name = "gridRisultati"
        Me.gridRisultati.SmartSizeBox = False
        Me.gridRisultati.UseRightToLeftCompatibleTextBox = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'lblBolletta
        '
        resources.ApplyResources(Me.lblBolletta, "lblBolletta")
        Me.lblBolletta.Name = "lblBolletta"
        '
        'ctrConfronta_DashBoard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblBolletta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gridRisultati)
        Me.Name = "ctrConfronta_DashBoard"
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label1 As Label
    Friend WithEvents lblBolletta As Label
End Class
