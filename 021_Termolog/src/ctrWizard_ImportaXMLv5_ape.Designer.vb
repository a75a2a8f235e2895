<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ImportaXMLv5_ape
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblSupUtileRisc = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSupUtileRaff = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSupDisp = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSV = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblVolLordoRisc = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblVolLordoRaff = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pctFabbricato = New System.Windows.Forms.PictureBox()
        Me.pctTarga = New System.Windows.Forms.PictureBox()
        Me.tbl.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pctFabbricato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctTarga, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.ColumnCount = 12
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.Controls.Add(Me.Label10, 0, 2)
        Me.tbl.Controls.Add(Me.Label18, 3, 3)
        Me.tbl.Controls.Add(Me.lblSupUtileRisc, 2, 2)
        Me.tbl.Controls.Add(Me.Label17, 3, 2)
        Me.tbl.Controls.Add(Me.Label2, 0, 3)
        Me.tbl.Controls.Add(Me.lblSupUtileRaff, 2, 3)
        Me.tbl.Controls.Add(Me.Label1, 8, 2)
        Me.tbl.Controls.Add(Me.lblSupDisp, 10, 2)
        Me.tbl.Controls.Add(Me.Label5, 11, 2)
        Me.tbl.Controls.Add(Me.Label6, 8, 3)
        Me.tbl.Controls.Add(Me.lblSV, 10, 3)
        Me.tbl.Controls.Add(Me.Label3, 4, 2)
        Me.tbl.Controls.Add(Me.lblVolLordoRisc, 6, 2)
        Me.tbl.Controls.Add(Me.Label19, 7, 2)
        Me.tbl.Controls.Add(Me.Label7, 4, 3)
        Me.tbl.Controls.Add(Me.lblVolLordoRaff, 6, 3)
        Me.tbl.Controls.Add(Me.Label20, 7, 3)
        Me.tbl.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(15, 10)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 5
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Size = New System.Drawing.Size(768, 496)
        Me.tbl.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 259)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(158, 19)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Superficie utile riscaldata"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(206, 286)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(26, 19)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "m²"
        '
        'lblSupUtileRisc
        '
        Me.lblSupUtileRisc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSupUtileRisc.AutoSize = True
        Me.lblSupUtileRisc.Location = New System.Drawing.Point(185, 259)
        Me.lblSupUtileRisc.Name = "lblSupUtileRisc"
        Me.lblSupUtileRisc.Size = New System.Drawing.Size(15, 19)
        Me.lblSupUtileRisc.TabIndex = 43
        Me.lblSupUtileRisc.Text = "-"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(206, 259)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 19)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "m²"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 286)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 19)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Superficie utile raffrescata"
        '
        'lblSupUtileRaff
        '
        Me.lblSupUtileRaff.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSupUtileRaff.AutoSize = True
        Me.lblSupUtileRaff.Location = New System.Drawing.Point(185, 286)
        Me.lblSupUtileRaff.Name = "lblSupUtileRaff"
        Me.lblSupUtileRaff.Size = New System.Drawing.Size(15, 19)
        Me.lblSupUtileRaff.TabIndex = 42
        Me.lblSupUtileRaff.Text = "-"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(514, 259)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 19)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Superficie disperdente"
        '
        'lblSupDisp
        '
        Me.lblSupDisp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSupDisp.AutoSize = True
        Me.lblSupDisp.Location = New System.Drawing.Point(674, 259)
        Me.lblSupDisp.Name = "lblSupDisp"
        Me.lblSupDisp.Size = New System.Drawing.Size(15, 19)
        Me.lblSupDisp.TabIndex = 51
        Me.lblSupDisp.Text = "-"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(695, 259)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 19)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "m²"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(514, 286)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 19)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Rapporto S/V"
        '
        'lblSV
        '
        Me.lblSV.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSV.AutoSize = True
        Me.lblSV.Location = New System.Drawing.Point(674, 286)
        Me.lblSV.Name = "lblSV"
        Me.lblSV.Size = New System.Drawing.Size(15, 19)
        Me.lblSV.TabIndex = 54
        Me.lblSV.Text = "-"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(280, 259)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 19)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "V lordo riscaldato"
        '
        'lblVolLordoRisc
        '
        Me.lblVolLordoRisc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblVolLordoRisc.AutoSize = True
        Me.lblVolLordoRisc.Location = New System.Drawing.Point(419, 259)
        Me.lblVolLordoRisc.Name = "lblVolLordoRisc"
        Me.lblVolLordoRisc.Size = New System.Drawing.Size(15, 19)
        Me.lblVolLordoRisc.TabIndex = 45
        Me.lblVolLordoRisc.Text = "-"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(440, 259)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(26, 19)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "m³"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 286)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 19)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "V lordo raffrescato"
        '
        'lblVolLordoRaff
        '
        Me.lblVolLordoRaff.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblVolLordoRaff.AutoSize = True
        Me.lblVolLordoRaff.Location = New System.Drawing.Point(419, 286)
        Me.lblVolLordoRaff.Name = "lblVolLordoRaff"
        Me.lblVolLordoRaff.Size = New System.Drawing.Size(15, 19)
        Me.lblVolLordoRaff.TabIndex = 44
        Me.lblVolLordoRaff.Text = "-"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(440, 286)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 19)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "m³"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.tbl.SetColumnSpan(Me.TableLayoutPanel1, 12)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pctFabbricato, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pctTarga, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(762, 239)
        Me.TableLayoutPanel1.TabIndex = 56
        '
        'pctFabbricato
        '
        Me.pctFabbricato.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pctFabbricato.Location = New System.Drawing.Point(17, 3)
        Me.pctFabbricato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pctFabbricato.Name = "pctFabbricato"
        Me.pctFabbricato.Size = New System.Drawing.Size(347, 233)
        Me.pctFabbricato.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctFabbricato.TabIndex = 55
        Me.pctFabbricato.TabStop = False
        '
        'pctTarga
        '
        Me.pctTarga.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pctTarga.Location = New System.Drawing.Point(405, 3)
        Me.pctTarga.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pctTarga.Name = "pctTarga"
        Me.pctTarga.Size = New System.Drawing.Size(333, 233)
        Me.pctTarga.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctTarga.TabIndex = 10
        Me.pctTarga.TabStop = False
        '
        'ctrWizard_ImportaXMLv5_ape
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrWizard_ImportaXMLv5_ape"
        Me.Padding = New System.Windows.Forms.Padding(15, 10, 15, 0)
        Me.Size = New System.Drawing.Size(798, 506)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pctFabbricato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctTarga, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents tbl As TableLayoutPanel

    Private WithEvents pctTarga As PictureBox
    Private WithEvents lblVolLordoRaff As Label
    Private WithEvents Label19 As Label
    Private WithEvents Label7 As Label
    Private WithEvents Label10 As Label
    Private WithEvents lblVolLordoRisc As Label
    Private WithEvents Label18 As Label
    Private WithEvents lblSupUtileRisc As Label
    Private WithEvents Label17 As Label
    Private WithEvents Label2 As Label
    Private WithEvents lblSupUtileRaff As Label
    Private WithEvents Label3 As Label
    Private WithEvents Label20 As Label

    Private WithEvents Label1 As Label
    Private WithEvents lblSupDisp As Label
    Private WithEvents Label5 As Label
    Private WithEvents Label6 As Label
    Private WithEvents lblSV As Label
    Private WithEvents pctFabbricato As PictureBox
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
