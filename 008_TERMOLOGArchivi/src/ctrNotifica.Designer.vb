Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrNotifica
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
        Me.tblNotifica = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkIscrizione = New System.Windows.Forms.LinkLabel()
        Me.lblRelatori = New System.Windows.Forms.Label()
        Me.tblHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.PicElimina = New System.Windows.Forms.PictureBox()
        Me.lblCosa = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.LineHeader = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.tblNotifica.SuspendLayout()
        Me.tblHeader.SuspendLayout()
        CType(Me.PicElimina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblNotifica
        '
        Me.tblNotifica.ColumnCount = 3
        Me.tblNotifica.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblNotifica.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblNotifica.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblNotifica.Controls.Add(Me.LinkIscrizione, 1, 6)
        Me.tblNotifica.Controls.Add(Me.lblRelatori, 1, 5)
        Me.tblNotifica.Controls.Add(Me.tblHeader, 0, 0)
        Me.tblNotifica.Controls.Add(Me.lblDescrizione, 1, 4)
        Me.tblNotifica.Controls.Add(Me.LineHeader, 0, 1)
        Me.tblNotifica.Controls.Add(Me.lblTitolo, 1, 3)
        Me.tblNotifica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblNotifica.Location = New System.Drawing.Point(0, 0)
        Me.tblNotifica.Margin = New System.Windows.Forms.Padding(0)
        Me.tblNotifica.Name = "tblNotifica"
        Me.tblNotifica.RowCount = 8
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblNotifica.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblNotifica.Size = New System.Drawing.Size(315, 170)
        Me.tblNotifica.TabIndex = 0
        '
        'LinkIscrizione
        '
        Me.LinkIscrizione.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkIscrizione.AutoSize = True
        Me.LinkIscrizione.Location = New System.Drawing.Point(251, 147)
        Me.LinkIscrizione.Name = "LinkIscrizione"
        Me.LinkIscrizione.Size = New System.Drawing.Size(51, 13)
        Me.LinkIscrizione.TabIndex = 1
        Me.LinkIscrizione.TabStop = True
        Me.LinkIscrizione.Text = "Iscrizione"
        '
        'lblRelatori
        '
        Me.lblRelatori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRelatori.Location = New System.Drawing.Point(20, 134)
        Me.lblRelatori.Margin = New System.Windows.Forms.Padding(0)
        Me.lblRelatori.Name = "lblRelatori"
        Me.lblRelatori.Size = New System.Drawing.Size(285, 13)
        Me.lblRelatori.TabIndex = 6
        Me.lblRelatori.Text = "Relatori"
        '
        'tblHeader
        '
        Me.tblHeader.ColumnCount = 4
        Me.tblNotifica.SetColumnSpan(Me.tblHeader, 3)
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHeader.Controls.Add(Me.PicElimina, 3, 0)
        Me.tblHeader.Controls.Add(Me.lblCosa, 1, 0)
        Me.tblHeader.Controls.Add(Me.lblData, 2, 0)
        Me.tblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblHeader.Location = New System.Drawing.Point(0, 0)
        Me.tblHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tblHeader.Name = "tblHeader"
        Me.tblHeader.RowCount = 1
        Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblHeader.Size = New System.Drawing.Size(315, 37)
        Me.tblHeader.TabIndex = 1
        '
        'PicElimina
        '
        Me.PicElimina.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PicElimina.Location = New System.Drawing.Point(292, 8)
        Me.PicElimina.Name = "PicElimina"
        Me.PicElimina.Size = New System.Drawing.Size(20, 20)
        Me.PicElimina.TabIndex = 1
        Me.PicElimina.TabStop = False
        '
        'lblCosa
        '
        Me.lblCosa.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCosa.AutoSize = True
        Me.lblCosa.Location = New System.Drawing.Point(20, 12)
        Me.lblCosa.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCosa.Name = "lblCosa"
        Me.lblCosa.Size = New System.Drawing.Size(31, 13)
        Me.lblCosa.TabIndex = 3
        Me.lblCosa.Text = "Cosa"
        '
        'lblData
        '
        Me.lblData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(51, 12)
        Me.lblData.Margin = New System.Windows.Forms.Padding(0)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(30, 13)
        Me.lblData.TabIndex = 4
        Me.lblData.Text = "Data"
        '
        'lblDescrizione
        '
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescrizione.Location = New System.Drawing.Point(20, 83)
        Me.lblDescrizione.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(285, 51)
        Me.lblDescrizione.TabIndex = 5
        Me.lblDescrizione.Text = "Descrizione"
        '
        'LineHeader
        '
        Me.tblNotifica.SetColumnSpan(Me.LineHeader, 3)
        Me.LineHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.LineHeader.Location = New System.Drawing.Point(0, 37)
        Me.LineHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.LineHeader.Name = "LineHeader"
        Me.LineHeader.Size = New System.Drawing.Size(315, 23)
        Me.LineHeader.TabIndex = 2
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Location = New System.Drawing.Point(20, 70)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(285, 13)
        Me.lblTitolo.TabIndex = 4
        Me.lblTitolo.Text = "Titolo"
        '
        'ctrNotifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblNotifica)
        Me.Name = "ctrNotifica"
        Me.Size = New System.Drawing.Size(315, 170)
        Me.tblNotifica.ResumeLayout(False)
        Me.tblNotifica.PerformLayout()
        Me.tblHeader.ResumeLayout(False)
        Me.tblHeader.PerformLayout()
        CType(Me.PicElimina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents tblNotifica As TableLayoutPanel
    Private WithEvents LineHeader As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblCosa As Label
    Private WithEvents lblData As Label
    Private WithEvents tblHeader As TableLayoutPanel
    Private WithEvents lblRelatori As Label
    Private WithEvents lblDescrizione As Label
    Private WithEvents lblTitolo As Label
    Private WithEvents PicElimina As PictureBox
    Private WithEvents LinkIscrizione As LinkLabel
End Class
End Namespace
