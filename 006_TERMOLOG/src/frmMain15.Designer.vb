<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain15
    Inherits Syncfusion.Windows.Forms.MetroForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim CaptionImage1 As Syncfusion.Windows.Forms.CaptionImage = New Syncfusion.Windows.Forms.CaptionImage()
        Dim CaptionImage2 As Syncfusion.Windows.Forms.CaptionImage = New Syncfusion.Windows.Forms.CaptionImage()
        Me.CtrPulsanti = New TERMOLOG.ctrPulsantiLaterali()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.SuspendLayout()
        '
        'CtrPulsanti
        '
        Me.CtrPulsanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.CtrPulsanti.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrPulsanti.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrPulsanti.Location = New System.Drawing.Point(0, 0)
        Me.CtrPulsanti.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrPulsanti.Name = "CtrPulsanti"
        Me.CtrPulsanti.Size = New System.Drawing.Size(47, 440)
        Me.CtrPulsanti.TabIndex = 0
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'frmMain15
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        CaptionImage1.Name = "btnNotifiche"
        CaptionImage2.Name = "btnUtente"
        Me.CaptionImages.Add(CaptionImage1)
        Me.CaptionImages.Add(CaptionImage2)
        Me.ClientSize = New System.Drawing.Size(790, 440)
        Me.Controls.Add(Me.CtrPulsanti)
        Me.Name = "frmMain15"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrPulsanti As TERMOLOG.ctrPulsantiLaterali
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient

End Class
