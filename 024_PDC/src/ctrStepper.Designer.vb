<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStepper
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblSottoTitolo = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.CtrStep1 = New PDC.ctrStep()
        Me.CtrStep2 = New PDC.ctrStep()
        Me.CtrStep3 = New PDC.ctrStep()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrStep7 = New PDC.ctrStep()
        Me.CtrStep6 = New PDC.ctrStep()
        Me.CtrStep5 = New PDC.ctrStep()
        Me.CtrStep4 = New PDC.ctrStep()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Line1
        '
        Me.Line1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.Line1.Location = New System.Drawing.Point(0, 54)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1005, 1)
        Me.Line1.TabIndex = 0
        Me.Line1.Text = "Line1"
        '
        'lblSottoTitolo
        '
        Me.lblSottoTitolo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSottoTitolo.AutoSize = True
        Me.lblSottoTitolo.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSottoTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.lblSottoTitolo.Location = New System.Drawing.Point(360, 30)
        Me.lblSottoTitolo.Name = "lblSottoTitolo"
        Me.lblSottoTitolo.Size = New System.Drawing.Size(328, 19)
        Me.lblSottoTitolo.TabIndex = 15
        Me.lblSottoTitolo.Text = "Tuttei locali presenti nell'edificio o nell'appartamento"
        '
        'lblTitolo
        '
        Me.lblTitolo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.lblTitolo.Location = New System.Drawing.Point(459, 2)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(75, 28)
        Me.lblTitolo.TabIndex = 14
        Me.lblTitolo.Text = "I locali"
        '
        'CtrStep1
        '
        Me.CtrStep1.BackColor = System.Drawing.Color.White
        Me.CtrStep1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep1.Location = New System.Drawing.Point(0, 0)
        Me.CtrStep1.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep1.Name = "CtrStep1"
        Me.CtrStep1.nStep = 1
        Me.CtrStep1.primo = True
        Me.CtrStep1.selezionato = True
        Me.CtrStep1.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep1.SottoTitolo = ""
        Me.CtrStep1.TabIndex = 16
        Me.CtrStep1.Titolo = "Dati generali"
        Me.CtrStep1.ultimo = False
        '
        'CtrStep2
        '
        Me.CtrStep2.BackColor = System.Drawing.Color.White
        Me.CtrStep2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep2.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep2.Location = New System.Drawing.Point(92, 0)
        Me.CtrStep2.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep2.Name = "CtrStep2"
        Me.CtrStep2.nStep = 2
        Me.CtrStep2.primo = False
        Me.CtrStep2.selezionato = False
        Me.CtrStep2.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep2.SottoTitolo = ""
        Me.CtrStep2.TabIndex = 16
        Me.CtrStep2.Titolo = "Strutture"
        Me.CtrStep2.ultimo = False
        '
        'CtrStep3
        '
        Me.CtrStep3.BackColor = System.Drawing.Color.White
        Me.CtrStep3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep3.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep3.Location = New System.Drawing.Point(184, 0)
        Me.CtrStep3.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep3.Name = "CtrStep3"
        Me.CtrStep3.nStep = 3
        Me.CtrStep3.primo = False
        Me.CtrStep3.selezionato = False
        Me.CtrStep3.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep3.SottoTitolo = ""
        Me.CtrStep3.TabIndex = 16
        Me.CtrStep3.Titolo = "Dispersioni"
        Me.CtrStep3.ultimo = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.Controls.Add(Me.CtrStep7)
        Me.Panel1.Controls.Add(Me.CtrStep6)
        Me.Panel1.Controls.Add(Me.CtrStep5)
        Me.Panel1.Controls.Add(Me.CtrStep4)
        Me.Panel1.Controls.Add(Me.CtrStep3)
        Me.Panel1.Controls.Add(Me.CtrStep2)
        Me.Panel1.Controls.Add(Me.CtrStep1)
        Me.Panel1.Location = New System.Drawing.Point(176, 73)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(652, 82)
        Me.Panel1.TabIndex = 17
        '
        'CtrStep7
        '
        Me.CtrStep7.BackColor = System.Drawing.Color.White
        Me.CtrStep7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep7.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep7.Location = New System.Drawing.Point(552, 0)
        Me.CtrStep7.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep7.Name = "CtrStep7"
        Me.CtrStep7.nStep = 7
        Me.CtrStep7.primo = False
        Me.CtrStep7.selezionato = False
        Me.CtrStep7.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep7.SottoTitolo = ""
        Me.CtrStep7.TabIndex = 20
        Me.CtrStep7.Titolo = "Calcolo"
        Me.CtrStep7.ultimo = True
        '
        'CtrStep6
        '
        Me.CtrStep6.BackColor = System.Drawing.Color.White
        Me.CtrStep6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep6.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep6.Location = New System.Drawing.Point(460, 0)
        Me.CtrStep6.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep6.Name = "CtrStep6"
        Me.CtrStep6.nStep = 6
        Me.CtrStep6.primo = False
        Me.CtrStep6.selezionato = False
        Me.CtrStep6.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep6.SottoTitolo = ""
        Me.CtrStep6.TabIndex = 19
        Me.CtrStep6.Titolo = "Terminali"
        Me.CtrStep6.ultimo = False
        '
        'CtrStep5
        '
        Me.CtrStep5.BackColor = System.Drawing.Color.White
        Me.CtrStep5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep5.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep5.Location = New System.Drawing.Point(368, 0)
        Me.CtrStep5.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep5.Name = "CtrStep5"
        Me.CtrStep5.nStep = 5
        Me.CtrStep5.primo = False
        Me.CtrStep5.selezionato = False
        Me.CtrStep5.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep5.SottoTitolo = ""
        Me.CtrStep5.TabIndex = 18
        Me.CtrStep5.Titolo = "Locali"
        Me.CtrStep5.ultimo = False
        '
        'CtrStep4
        '
        Me.CtrStep4.BackColor = System.Drawing.Color.White
        Me.CtrStep4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrStep4.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrStep4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStep4.Location = New System.Drawing.Point(276, 0)
        Me.CtrStep4.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStep4.Name = "CtrStep4"
        Me.CtrStep4.nStep = 4
        Me.CtrStep4.primo = False
        Me.CtrStep4.selezionato = False
        Me.CtrStep4.Size = New System.Drawing.Size(92, 82)
        Me.CtrStep4.SottoTitolo = ""
        Me.CtrStep4.TabIndex = 17
        Me.CtrStep4.Titolo = "PDC"
        Me.CtrStep4.ultimo = False
        '
        'ctrStepper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblSottoTitolo)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Line1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrStepper"
        Me.Size = New System.Drawing.Size(1005, 165)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblSottoTitolo As System.Windows.Forms.Label
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents CtrStep1 As PDC.ctrStep
    Friend WithEvents CtrStep2 As PDC.ctrStep
    Friend WithEvents CtrStep3 As PDC.ctrStep
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrStep7 As PDC.ctrStep
    Friend WithEvents CtrStep6 As PDC.ctrStep
    Friend WithEvents CtrStep5 As PDC.ctrStep
    Friend WithEvents CtrStep4 As PDC.ctrStep

End Class
