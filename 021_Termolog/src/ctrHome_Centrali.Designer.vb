<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrHOME_Centrali
    Inherits System.Windows.Forms.UserControl

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrHOME_Centrali))
        Me.CtrLeZone1 = New Termolog.ctrLeZone_Centrali()
        Me.SuspendLayout()
        '
        'CtrLeZone1
        '
        Me.CtrLeZone1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrLeZone1, "CtrLeZone1")
        Me.CtrLeZone1.Fast = False
        Me.CtrLeZone1.GUIDCentraleSelezionata = ""
        Me.CtrLeZone1.Name = "CtrLeZone1"
        Me.CtrLeZone1.ProgettoCorrente = Nothing
        '
        'ctrHOME_Centrali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.CtrLeZone1)
        Me.Name = "ctrHOME_Centrali"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrLeZone1 As ctrLeZone_Centrali
End Class
