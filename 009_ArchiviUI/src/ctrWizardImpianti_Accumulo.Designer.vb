<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Accumulo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LookupBollitori1 = New TERMOLOG.Archivi.Lookup.LookupBollitori()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LookupBollitori1
        '
        Me.LookupBollitori1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupBollitori1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LookupBollitori1.BackColor = System.Drawing.Color.White
        Me.LookupBollitori1.CampoID = "IDBollitore"
        Me.LookupBollitori1.CampoRicerca = "Nome"
        Me.LookupBollitori1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LookupBollitori1.ID = -1
        Me.LookupBollitori1.Location = New System.Drawing.Point(30, 25)
        Me.LookupBollitori1.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.LookupBollitori1.MinimumSize = New System.Drawing.Size(70, 26)
        Me.LookupBollitori1.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.Visibile
        Me.LookupBollitori1.Name = "LookupBollitori1"
        Me.LookupBollitori1.Size = New System.Drawing.Size(570, 27)
        Me.LookupBollitori1.TabIndex = 9
        Me.LookupBollitori1.TextRicerca = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(27, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Accumulo"
        '
        'ctrWizardImpianti_Accumulo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LookupBollitori1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Accumulo"
        Me.Size = New System.Drawing.Size(600, 72)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LookupBollitori1 As TERMOLOG.Archivi.Lookup.LookupBollitori
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
