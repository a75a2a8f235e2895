Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImmagine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImmagine))
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.btnEliminaCopertina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        '
        'btnEliminaCopertina
        '
        resources.ApplyResources(Me.btnEliminaCopertina, "btnEliminaCopertina")
        Me.btnEliminaCopertina.BackColor = System.Drawing.Color.White
        Me.btnEliminaCopertina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnEliminaCopertina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminaCopertina.Name = "btnEliminaCopertina"
        Me.btnEliminaCopertina.Symbol = ChrW(&HF1F8)
        Me.btnEliminaCopertina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaCopertina.SymbolSize = 12.0!
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        Me.Line3.VerticalLine = True
        '
        'Line4
        '
        resources.ApplyResources(Me.Line4, "Line4")
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Name = "Line4"
        Me.Line4.VerticalLine = True
        '
        'ctrImmagine
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnEliminaCopertina)
        Me.Controls.Add(Me.pctImmagine)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Name = "ctrImmagine"
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Friend WithEvents btnEliminaCopertina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line

End Class
End Namespace
