<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P06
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
    'Può essere modificata nella finestra di progettazione. 
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.P06_Data = New System.Windows.Forms.DateTimePicker()
        Me.P06_ReferenteEmail = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel75 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel85 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P06_Loc = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel65 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P06_ReferenteCell = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel72 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P06_Matricola = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P06_ReferenteTel = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel76 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P06_Referente = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel78 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel79 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel80 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P06_dataEsisto = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFindUtente = New DevComponents.DotNetBar.ButtonX()
        Me.CtrTitolo1 = New TERMOLOG.INAIL.ctrTitolo()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'P06_Data
        '
        Me.P06_Data.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_Data.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.P06_Data.Location = New System.Drawing.Point(29, 484)
        Me.P06_Data.Name = "P06_Data"
        Me.P06_Data.Size = New System.Drawing.Size(128, 25)
        Me.P06_Data.TabIndex = 8
        '
        'P06_ReferenteEmail
        '
        Me.P06_ReferenteEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_ReferenteEmail.Border.Class = "TextBoxBorder"
        Me.P06_ReferenteEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_ReferenteEmail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_ReferenteEmail.Location = New System.Drawing.Point(29, 368)
        Me.P06_ReferenteEmail.Name = "P06_ReferenteEmail"
        Me.P06_ReferenteEmail.Size = New System.Drawing.Size(553, 25)
        Me.P06_ReferenteEmail.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_ReferenteEmail.TabIndex = 6
        Me.P06_ReferenteEmail.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_ReferenteEmail.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_ReferenteEmail.ValoreMaxValidazione = 0.0R
        Me.P06_ReferenteEmail.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel75
        '
        Me.LogicalLabel75.AutoSize = True
        Me.LogicalLabel75.BackColor = System.Drawing.Color.White
        Me.LogicalLabel75.Location = New System.Drawing.Point(29, 352)
        Me.LogicalLabel75.Name = "LogicalLabel75"
        Me.LogicalLabel75.Size = New System.Drawing.Size(108, 13)
        Me.LogicalLabel75.TabIndex = 10
        Me.LogicalLabel75.Text = "Indirizzo e-mail/PEC"
        '
        'LogicalLabel85
        '
        Me.LogicalLabel85.AutoSize = True
        Me.LogicalLabel85.BackColor = System.Drawing.Color.White
        Me.LogicalLabel85.Location = New System.Drawing.Point(29, 410)
        Me.LogicalLabel85.Name = "LogicalLabel85"
        Me.LogicalLabel85.Size = New System.Drawing.Size(46, 13)
        Me.LogicalLabel85.TabIndex = 12
        Me.LogicalLabel85.Text = "Località"
        '
        'P06_Loc
        '
        Me.P06_Loc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_Loc.Border.Class = "TextBoxBorder"
        Me.P06_Loc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_Loc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_Loc.Location = New System.Drawing.Point(29, 426)
        Me.P06_Loc.Name = "P06_Loc"
        Me.P06_Loc.Size = New System.Drawing.Size(553, 25)
        Me.P06_Loc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_Loc.TabIndex = 7
        Me.P06_Loc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_Loc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_Loc.ValoreMaxValidazione = 0.0R
        Me.P06_Loc.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel65
        '
        Me.LogicalLabel65.AutoSize = True
        Me.LogicalLabel65.BackColor = System.Drawing.Color.White
        Me.LogicalLabel65.Location = New System.Drawing.Point(29, 236)
        Me.LogicalLabel65.Name = "LogicalLabel65"
        Me.LogicalLabel65.Size = New System.Drawing.Size(52, 13)
        Me.LogicalLabel65.TabIndex = 8
        Me.LogicalLabel65.Text = "Cellulare"
        '
        'P06_ReferenteCell
        '
        Me.P06_ReferenteCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_ReferenteCell.Border.Class = "TextBoxBorder"
        Me.P06_ReferenteCell.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_ReferenteCell.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_ReferenteCell.Location = New System.Drawing.Point(29, 252)
        Me.P06_ReferenteCell.Name = "P06_ReferenteCell"
        Me.P06_ReferenteCell.Size = New System.Drawing.Size(246, 25)
        Me.P06_ReferenteCell.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_ReferenteCell.TabIndex = 4
        Me.P06_ReferenteCell.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_ReferenteCell.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_ReferenteCell.ValoreMaxValidazione = 0.0R
        Me.P06_ReferenteCell.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel72
        '
        Me.LogicalLabel72.AutoSize = True
        Me.LogicalLabel72.BackColor = System.Drawing.Color.White
        Me.LogicalLabel72.Location = New System.Drawing.Point(29, 468)
        Me.LogicalLabel72.Name = "LogicalLabel72"
        Me.LogicalLabel72.Size = New System.Drawing.Size(31, 13)
        Me.LogicalLabel72.TabIndex = 14
        Me.LogicalLabel72.Text = "Data"
        '
        'P06_Matricola
        '
        Me.P06_Matricola.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_Matricola.Border.Class = "TextBoxBorder"
        Me.P06_Matricola.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_Matricola.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_Matricola.Location = New System.Drawing.Point(29, 136)
        Me.P06_Matricola.Name = "P06_Matricola"
        Me.P06_Matricola.Size = New System.Drawing.Size(246, 25)
        Me.P06_Matricola.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_Matricola.TabIndex = 1
        Me.P06_Matricola.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_Matricola.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_Matricola.ValoreMaxValidazione = 0.0R
        Me.P06_Matricola.ValoreMinValidazione = 0.0R
        '
        'P06_ReferenteTel
        '
        Me.P06_ReferenteTel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_ReferenteTel.Border.Class = "TextBoxBorder"
        Me.P06_ReferenteTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_ReferenteTel.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_ReferenteTel.Location = New System.Drawing.Point(29, 310)
        Me.P06_ReferenteTel.Name = "P06_ReferenteTel"
        Me.P06_ReferenteTel.Size = New System.Drawing.Size(246, 25)
        Me.P06_ReferenteTel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_ReferenteTel.TabIndex = 5
        Me.P06_ReferenteTel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_ReferenteTel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_ReferenteTel.ValoreMaxValidazione = 0.0R
        Me.P06_ReferenteTel.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel76
        '
        Me.LogicalLabel76.AutoSize = True
        Me.LogicalLabel76.BackColor = System.Drawing.Color.White
        Me.LogicalLabel76.Location = New System.Drawing.Point(29, 294)
        Me.LogicalLabel76.Name = "LogicalLabel76"
        Me.LogicalLabel76.Size = New System.Drawing.Size(52, 13)
        Me.LogicalLabel76.TabIndex = 6
        Me.LogicalLabel76.Text = "Telefono"
        '
        'P06_Referente
        '
        Me.P06_Referente.AllowDrop = True
        Me.P06_Referente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P06_Referente.Border.Class = "TextBoxBorder"
        Me.P06_Referente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P06_Referente.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_Referente.Location = New System.Drawing.Point(29, 194)
        Me.P06_Referente.Name = "P06_Referente"
        Me.P06_Referente.Size = New System.Drawing.Size(553, 25)
        Me.P06_Referente.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P06_Referente.TabIndex = 2
        Me.P06_Referente.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.MatematicaClassica
        Me.P06_Referente.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.P06_Referente.ValoreMaxValidazione = 0.0R
        Me.P06_Referente.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel78
        '
        Me.LogicalLabel78.AutoSize = True
        Me.LogicalLabel78.BackColor = System.Drawing.Color.White
        Me.LogicalLabel78.Location = New System.Drawing.Point(29, 178)
        Me.LogicalLabel78.Name = "LogicalLabel78"
        Me.LogicalLabel78.Size = New System.Drawing.Size(224, 13)
        Me.LogicalLabel78.TabIndex = 4
        Me.LogicalLabel78.Text = "Referente da contattare per il sopralluogo"
        '
        'LogicalLabel79
        '
        Me.LogicalLabel79.AutoSize = True
        Me.LogicalLabel79.BackColor = System.Drawing.Color.White
        Me.LogicalLabel79.Location = New System.Drawing.Point(29, 120)
        Me.LogicalLabel79.Name = "LogicalLabel79"
        Me.LogicalLabel79.Size = New System.Drawing.Size(90, 13)
        Me.LogicalLabel79.TabIndex = 2
        Me.LogicalLabel79.Text = "Matricola ISPELS"
        '
        'LogicalLabel80
        '
        Me.LogicalLabel80.AutoSize = True
        Me.LogicalLabel80.BackColor = System.Drawing.Color.White
        Me.LogicalLabel80.Location = New System.Drawing.Point(29, 62)
        Me.LogicalLabel80.Name = "LogicalLabel80"
        Me.LogicalLabel80.Size = New System.Drawing.Size(115, 13)
        Me.LogicalLabel80.TabIndex = 0
        Me.LogicalLabel80.Text = "Data esito favorevole"
        '
        'P06_dataEsisto
        '
        Me.P06_dataEsisto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P06_dataEsisto.Location = New System.Drawing.Point(29, 78)
        Me.P06_dataEsisto.Name = "P06_dataEsisto"
        Me.P06_dataEsisto.Size = New System.Drawing.Size(246, 25)
        Me.P06_dataEsisto.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.btnFindUtente)
        Me.Panel1.Controls.Add(Me.CtrTitolo1)
        Me.Panel1.Controls.Add(Me.LogicalLabel80)
        Me.Panel1.Controls.Add(Me.P06_dataEsisto)
        Me.Panel1.Controls.Add(Me.P06_Data)
        Me.Panel1.Controls.Add(Me.LogicalLabel79)
        Me.Panel1.Controls.Add(Me.LogicalLabel72)
        Me.Panel1.Controls.Add(Me.P06_Loc)
        Me.Panel1.Controls.Add(Me.LogicalLabel85)
        Me.Panel1.Controls.Add(Me.P06_ReferenteEmail)
        Me.Panel1.Controls.Add(Me.P06_Matricola)
        Me.Panel1.Controls.Add(Me.LogicalLabel75)
        Me.Panel1.Controls.Add(Me.LogicalLabel78)
        Me.Panel1.Controls.Add(Me.P06_Referente)
        Me.Panel1.Controls.Add(Me.LogicalLabel76)
        Me.Panel1.Controls.Add(Me.P06_ReferenteCell)
        Me.Panel1.Controls.Add(Me.LogicalLabel65)
        Me.Panel1.Controls.Add(Me.P06_ReferenteTel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(625, 594)
        Me.Panel1.TabIndex = 4
        '
        'btnFindUtente
        '
        Me.btnFindUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFindUtente.AutoSize = True
        Me.btnFindUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFindUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindUtente.FocusCuesEnabled = False
        Me.btnFindUtente.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!)
        Me.btnFindUtente.Location = New System.Drawing.Point(592, 189)
        Me.btnFindUtente.Name = "btnFindUtente"
        Me.btnFindUtente.Size = New System.Drawing.Size(33, 35)
        Me.btnFindUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFindUtente.TabIndex = 3
        Me.btnFindUtente.Text = "⌕"
        Me.btnFindUtente.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnFindUtente.Tooltip = "Mostra l'archivio dei nomi e delle imprese"
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(625, 36)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "RICHIESTA DI COLLAUDO"
        '
        'P06
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P06"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(645, 724)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P06_ReferenteEmail As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel75 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel85 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P06_Loc As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel65 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P06_ReferenteCell As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel72 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P06_Matricola As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P06_ReferenteTel As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel76 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P06_Referente As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel78 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel79 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel80 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P06_Data As DateTimePicker
    Friend WithEvents P06_dataEsisto As DateTimePicker
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CtrTitolo1 As ctrTitolo
    Friend WithEvents btnFindUtente As DevComponents.DotNetBar.ButtonX
End Class
