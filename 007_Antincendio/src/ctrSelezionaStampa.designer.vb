<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSelezionaStampa
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        Me.components = New System.ComponentModel.Container()
        Me.tblDoc = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCodice = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.btnStampa = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.lblDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblAttivita = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.btnAllegatiFoto = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnAllegatiDoc = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.chkSelDesel = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.tblDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblDoc
        '
        Me.tblDoc.AutoSize = True
        Me.tblDoc.ColumnCount = 3
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblDoc.Controls.Add(Me.lblCodice, 1, 0)
        Me.tblDoc.Controls.Add(Me.btnStampa, 1, 4)
        Me.tblDoc.Controls.Add(Me.lblDescrizione, 1, 2)
        Me.tblDoc.Controls.Add(Me.lblAttivita, 1, 1)
        Me.tblDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblDoc.Location = New System.Drawing.Point(0, 0)
        Me.tblDoc.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDoc.Name = "tblDoc"
        Me.tblDoc.RowCount = 5
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDoc.Size = New System.Drawing.Size(483, 112)
        Me.tblDoc.TabIndex = 26
        '
        'lblCodice
        '
        Me.lblCodice.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblCodice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCodice.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCodice.Location = New System.Drawing.Point(33, 3)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(417, 16)
        Me.lblCodice.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.lblCodice.TabIndex = 25
        Me.lblCodice.Text = "Attività"
        '
        'btnStampa
        '
        Me.btnStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStampa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnStampa.Location = New System.Drawing.Point(330, 69)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(120, 40)
        Me.btnStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnStampa.TabIndex = 4
        Me.btnStampa.Text = "Stampa"
        Me.btnStampa.Tooltip = "Compila una relazione con la modulistica selezionata"
        '
        'lblDescrizione
        '
        Me.lblDescrizione.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescrizione.Location = New System.Drawing.Point(33, 47)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(417, 16)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.lblDescrizione.TabIndex = 24
        Me.lblDescrizione.Text = "Descrizione"
        '
        'lblAttivita
        '
        Me.lblAttivita.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblAttivita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAttivita.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAttivita.Location = New System.Drawing.Point(33, 25)
        Me.lblAttivita.Name = "lblAttivita"
        Me.lblAttivita.Size = New System.Drawing.Size(417, 16)
        Me.lblAttivita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.lblAttivita.TabIndex = 23
        Me.lblAttivita.Text = "Attività"
        '
        'btnAllegatiFoto
        '
        Me.btnAllegatiFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAllegatiFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAllegatiFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllegatiFoto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnAllegatiFoto.Location = New System.Drawing.Point(216, 157)
        Me.btnAllegatiFoto.Name = "btnAllegatiFoto"
        Me.btnAllegatiFoto.Size = New System.Drawing.Size(21, 21)
        Me.btnAllegatiFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnAllegatiFoto.TabIndex = 5
        '
        'btnAllegatiDoc
        '
        Me.btnAllegatiDoc.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAllegatiDoc.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAllegatiDoc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllegatiDoc.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnAllegatiDoc.Location = New System.Drawing.Point(171, 157)
        Me.btnAllegatiDoc.Name = "btnAllegatiDoc"
        Me.btnAllegatiDoc.Size = New System.Drawing.Size(21, 21)
        Me.btnAllegatiDoc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnAllegatiDoc.TabIndex = 4
        '
        'chkSelDesel
        '
        Me.chkSelDesel.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkSelDesel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSelDesel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkSelDesel.ForeColor = System.Drawing.Color.Black
        Me.chkSelDesel.Location = New System.Drawing.Point(65, 155)
        Me.chkSelDesel.Name = "chkSelDesel"
        Me.chkSelDesel.Size = New System.Drawing.Size(100, 23)
        Me.chkSelDesel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkSelDesel.TabIndex = 27
        Me.chkSelDesel.Text = "CheckBoxX1"
        '
        'ctrSelezionaStampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAllegatiFoto)
        Me.Controls.Add(Me.chkSelDesel)
        Me.Controls.Add(Me.btnAllegatiDoc)
        Me.Controls.Add(Me.tblDoc)
        Me.Name = "ctrSelezionaStampa"
        Me.Size = New System.Drawing.Size(483, 329)
        Me.tblDoc.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tblDoc As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnStampa As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents lblDescrizione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblAttivita As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblCodice As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents btnAllegatiDoc As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents btnAllegatiFoto As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents chkSelDesel As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
End Class
