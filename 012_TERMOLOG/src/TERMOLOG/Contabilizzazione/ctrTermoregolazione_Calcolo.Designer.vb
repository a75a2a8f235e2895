Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTermoregolazione_Calcolo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrTermoregolazione_Calcolo))
        Me.gridValvole = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridPerdite = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.gridValvole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPerdite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridValvole
        '
        resources.ApplyResources(Me.gridValvole, "gridValvole")
        Me.gridValvole.Name = "gridValvole"
        Me.gridValvole.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeContent
        Me.gridValvole.ShowDisabledGridAsGray = True
        Me.gridValvole.SmartSizeBox = False
        Me.gridValvole.UseRightToLeftCompatibleTextBox = True
        '
        'gridPerdite
        '
        resources.ApplyResources(Me.gridPerdite, "gridPerdite")
        Me.gridPerdite.Name = "gridPerdite"
        Me.gridPerdite.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeContent
        Me.gridPerdite.ShowDisabledGridAsGray = True
        Me.gridPerdite.SmartSizeBox = False
        Me.gridPerdite.UseRightToLeftCompatibleTextBox = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ctrTermoregolazione_Calcolo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridValvole)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gridPerdite)
        Me.Name = "ctrTermoregolazione_Calcolo"
        CType(Me.gridValvole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPerdite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridValvole As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridPerdite As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
