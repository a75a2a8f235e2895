<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStampa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStampa))
        Me.ButtonBar1 = New TXTextControl.ButtonBar()
        Me.RulerBar1 = New TXTextControl.RulerBar()
        Me.RulerBar2 = New TXTextControl.RulerBar()
        Me.StatusBar1 = New TXTextControl.StatusBar()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.SuspendLayout()
        '
        'ButtonBar1
        '
        Me.ButtonBar1.BackColor = System.Drawing.Color.White
        Me.ButtonBar1.BorderStyle = CType(130, TXTextControl.ButtonBarBorderStyle)
        Me.ButtonBar1.ButtonStyle = CType(32, TXTextControl.ButtonStyle)
        resources.ApplyResources(Me.ButtonBar1, "ButtonBar1")
        Me.ButtonBar1.Name = "ButtonBar1"
        '
        'RulerBar1
        '
        Me.RulerBar1.BackColor = System.Drawing.Color.White
        Me.RulerBar1.BorderStyle = CType(288, TXTextControl.RulerBarBorderStyle)
        resources.ApplyResources(Me.RulerBar1, "RulerBar1")
        Me.RulerBar1.Name = "RulerBar1"
        '
        'RulerBar2
        '
        Me.RulerBar2.Alignment = CType(131072, TXTextControl.RulerBarAlignment)
        Me.RulerBar2.BackColor = System.Drawing.Color.White
        Me.RulerBar2.BorderStyle = CType(288, TXTextControl.RulerBarBorderStyle)
        resources.ApplyResources(Me.RulerBar2, "RulerBar2")
        Me.RulerBar2.Name = "RulerBar2"
        '
        'StatusBar1
        '
        Me.StatusBar1.BackColor = System.Drawing.Color.White
        Me.StatusBar1.BorderStyle = CType(516, TXTextControl.StatusBarBorderStyle)
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        '
        'TextControl1
        '
        Me.TextControl1.ButtonBar = Me.ButtonBar1
        Me.TextControl1.DisplayColors.DesktopColor = System.Drawing.Color.WhiteSmoke
        Me.TextControl1.DisplayColors.LightShadowColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.RulerBar = Me.RulerBar1
        Me.TextControl1.StatusBar = Me.StatusBar1
        Me.TextControl1.UserNames = Nothing
        Me.TextControl1.VerticalRulerBar = Me.RulerBar2
        '
        'ctrStampa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.RulerBar2)
        Me.Controls.Add(Me.RulerBar1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Name = "ctrStampa"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonBar1 As TXTextControl.ButtonBar
    Friend WithEvents RulerBar1 As TXTextControl.RulerBar
    Friend WithEvents RulerBar2 As TXTextControl.RulerBar
    Friend WithEvents StatusBar1 As TXTextControl.StatusBar
    Friend WithEvents TextControl1 As TXTextControl.TextControl
End Class
