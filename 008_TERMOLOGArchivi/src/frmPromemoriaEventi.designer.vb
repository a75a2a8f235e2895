<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPromemoriaEventi
    Inherits RensaTra.LogicalForm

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

    Private WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Private WithEvents tbl As Windows.Forms.TableLayoutPanel
    Private WithEvents lblWebinar As DevComponents.DotNetBar.LabelX
    Private WithEvents lblRelatori As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCitta As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSeminari As DevComponents.DotNetBar.LabelX
    Private WithEvents pnlData As Panel
    Private WithEvents lblOra As DevComponents.DotNetBar.LabelX
    Private WithEvents lblMese As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGiorno As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTiAspettiamo As DevComponents.DotNetBar.LabelX

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        btnOK = New DevComponents.DotNetBar.ButtonX()
        tbl = New TableLayoutPanel()
        lblTiAspettiamo = New DevComponents.DotNetBar.LabelX()
        lblTitolo = New DevComponents.DotNetBar.LabelX()
        lblCitta = New DevComponents.DotNetBar.LabelX()
        lblSeminari = New DevComponents.DotNetBar.LabelX()
        lblRelatori = New DevComponents.DotNetBar.LabelX()
        lblDescrizione = New DevComponents.DotNetBar.LabelX()
        lblWebinar = New DevComponents.DotNetBar.LabelX()
        pnlData = New Panel()
        lblOra = New DevComponents.DotNetBar.LabelX()
        lblMese = New DevComponents.DotNetBar.LabelX()
        lblGiorno = New DevComponents.DotNetBar.LabelX()
        tbl.SuspendLayout()
        pnlData.SuspendLayout()
        SuspendLayout()
        ' 
        ' btnOK
        ' 
        btnOK.AccessibleRole = AccessibleRole.PushButton
        btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        btnOK.Font = New Font("Arial", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        btnOK.Location = New Point(133, 181)
        btnOK.Name = "btnOK"
        btnOK.Size = New Size(200, 40)
        btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        btnOK.TabIndex = 0
        btnOK.Text = "Iscriviti"
        ' 
        ' tbl
        ' 
        tbl.ColumnCount = 5
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 80F))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tbl.ColumnStyles.Add(New ColumnStyle())
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 81F))
        tbl.Controls.Add(lblTiAspettiamo, 1, 2)
        tbl.Controls.Add(lblTitolo, 1, 4)
        tbl.Controls.Add(lblCitta, 1, 3)
        tbl.Controls.Add(lblSeminari, 1, 1)
        tbl.Controls.Add(lblRelatori, 1, 6)
        tbl.Controls.Add(lblDescrizione, 1, 5)
        tbl.Controls.Add(btnOK, 2, 8)
        tbl.Controls.Add(lblWebinar, 1, 0)
        tbl.Controls.Add(pnlData, 0, 0)
        tbl.Dock = DockStyle.Fill
        tbl.Location = New Point(0, 0)
        tbl.Name = "tbl"
        tbl.Padding = New Padding(10, 0, 10, 0)
        tbl.RowCount = 9
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle())
        tbl.RowStyles.Add(New RowStyle(SizeType.Absolute, 10F))
        tbl.RowStyles.Add(New RowStyle())
        tbl.Size = New Size(467, 258)
        tbl.TabIndex = 1
        ' 
        ' lblTiAspettiamo
        ' 
        lblTiAspettiamo.AutoSize = True
        lblTiAspettiamo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblTiAspettiamo, 4)
        lblTiAspettiamo.Location = New Point(93, 51)
        lblTiAspettiamo.Name = "lblTiAspettiamo"
        lblTiAspettiamo.Size = New Size(171, 18)
        lblTiAspettiamo.TabIndex = 8
        lblTiAspettiamo.Text = "Domani ti aspettiamo all'evento"
        ' 
        ' lblTitolo
        ' 
        lblTitolo.AutoSize = True
        lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblTitolo, 4)
        lblTitolo.Location = New Point(93, 99)
        lblTitolo.Name = "lblTitolo"
        lblTitolo.Size = New Size(33, 18)
        lblTitolo.TabIndex = 6
        lblTitolo.Text = "Titolo"
        ' 
        ' lblCitta
        ' 
        lblCitta.AutoSize = True
        lblCitta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblCitta, 4)
        lblCitta.Location = New Point(93, 75)
        lblCitta.Name = "lblCitta"
        lblCitta.Size = New Size(27, 18)
        lblCitta.TabIndex = 5
        lblCitta.Text = "Città"
        ' 
        ' lblSeminari
        ' 
        lblSeminari.AutoSize = True
        lblSeminari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblSeminari, 4)
        lblSeminari.Location = New Point(93, 27)
        lblSeminari.Name = "lblSeminari"
        lblSeminari.Size = New Size(152, 18)
        lblSeminari.TabIndex = 4
        lblSeminari.Text = "C'è un evento nella tua zona"
        ' 
        ' lblRelatori
        ' 
        lblRelatori.AutoSize = True
        lblRelatori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblRelatori, 4)
        lblRelatori.Location = New Point(93, 147)
        lblRelatori.Name = "lblRelatori"
        lblRelatori.Size = New Size(47, 18)
        lblRelatori.TabIndex = 3
        lblRelatori.Text = "Relatore"
        ' 
        ' lblDescrizione
        ' 
        lblDescrizione.AutoSize = True
        lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblDescrizione, 4)
        lblDescrizione.Location = New Point(93, 123)
        lblDescrizione.Name = "lblDescrizione"
        lblDescrizione.Size = New Size(59, 18)
        lblDescrizione.TabIndex = 2
        lblDescrizione.Text = "Sottotitolo"
        ' 
        ' lblWebinar
        ' 
        lblWebinar.AutoSize = True
        lblWebinar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tbl.SetColumnSpan(lblWebinar, 4)
        lblWebinar.Location = New Point(93, 3)
        lblWebinar.Name = "lblWebinar"
        lblWebinar.Size = New Size(182, 18)
        lblWebinar.TabIndex = 1
        lblWebinar.Text = "Pochi minuti all'inizio del Webinar"
        ' 
        ' pnlData
        ' 
        pnlData.AutoSize = True
        pnlData.Controls.Add(lblOra)
        pnlData.Controls.Add(lblMese)
        pnlData.Controls.Add(lblGiorno)
        pnlData.Dock = DockStyle.Top
        pnlData.Location = New Point(10, 0)
        pnlData.Margin = New Padding(0)
        pnlData.Name = "pnlData"
        tbl.SetRowSpan(pnlData, 9)
        pnlData.Size = New Size(80, 112)
        pnlData.TabIndex = 7
        ' 
        ' lblOra
        ' 
        lblOra.AutoSize = True
        lblOra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblOra.Location = New Point(16, 91)
        lblOra.Name = "lblOra"
        lblOra.Size = New Size(20, 18)
        lblOra.TabIndex = 6
        lblOra.Text = "ore"
        ' 
        ' lblMese
        ' 
        lblMese.AutoSize = True
        lblMese.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblMese.Location = New Point(16, 68)
        lblMese.Name = "lblMese"
        lblMese.Size = New Size(45, 18)
        lblMese.TabIndex = 5
        lblMese.Text = "gennaio"
        ' 
        ' lblGiorno
        ' 
        lblGiorno.AutoSize = True
        lblGiorno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblGiorno.Location = New Point(28, 25)
        lblGiorno.Name = "lblGiorno"
        lblGiorno.Size = New Size(15, 18)
        lblGiorno.TabIndex = 4
        lblGiorno.Text = "22"
        ' 
        ' frmPromemoriaEventi
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(467, 258)
        Controls.Add(tbl)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "frmPromemoriaEventi"
        Text = "TERMOLOG"
        TopMost = True
        tbl.ResumeLayout(False)
        tbl.PerformLayout()
        pnlData.ResumeLayout(False)
        pnlData.PerformLayout()
        ResumeLayout(False)

    End Sub
End Class
