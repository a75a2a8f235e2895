Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImportaEpix_1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImportaEpix_1))
        Me.chkZNR = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkCentrali = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.lblEdificio = New System.Windows.Forms.Label
        Me.chkEliminaUI = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtNomeFilePreventivo = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblFabb = New System.Windows.Forms.Label
        Me.chkOpzioni = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.LogicalTipBox2 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox3 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox4 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.PanelUltimiFiles = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LogicalTipBoxFabb = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblTipoCont = New System.Windows.Forms.Label
        Me.cmbDiagnosi = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoDiContab = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUltimiFiles.SuspendLayout()
        CType(Me.LogicalTipBoxFabb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkZNR
        '
        Me.chkZNR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkZNR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkZNR, 2)
        Me.chkZNR.Location = New System.Drawing.Point(3, 57)
        Me.chkZNR.Name = "chkZNR"
        Me.chkZNR.Size = New System.Drawing.Size(204, 21)
        Me.chkZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkZNR.TabIndex = 12
        Me.chkZNR.Text = "Importa anche gli ambienti confinanti"
        '
        'chkCentrali
        '
        Me.chkCentrali.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCentrali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkCentrali, 2)
        Me.chkCentrali.Location = New System.Drawing.Point(3, 30)
        Me.chkCentrali.Name = "chkCentrali"
        Me.chkCentrali.Size = New System.Drawing.Size(207, 21)
        Me.chkCentrali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCentrali.TabIndex = 11
        Me.chkCentrali.Text = "Accorpa i generatori con nome uguale"
        Me.chkCentrali.Visible = False
        '
        'lblEdificio
        '
        Me.lblEdificio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEdificio.AutoSize = True
        Me.lblEdificio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEdificio.Location = New System.Drawing.Point(3, 7)
        Me.lblEdificio.Name = "lblEdificio"
        Me.lblEdificio.Size = New System.Drawing.Size(180, 13)
        Me.lblEdificio.TabIndex = 13
        Me.lblEdificio.Text = "Aggiungi gli appartamenti all'edificio:"
        Me.lblEdificio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblEdificio.Visible = False
        '
        'chkEliminaUI
        '
        Me.chkEliminaUI.AutoSize = True
        Me.chkEliminaUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEliminaUI.Location = New System.Drawing.Point(20, 76)
        Me.chkEliminaUI.Name = "chkEliminaUI"
        Me.chkEliminaUI.Size = New System.Drawing.Size(332, 16)
        Me.chkEliminaUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkEliminaUI.TabIndex = 1
        Me.chkEliminaUI.Text = "Elimina gli edifici e gli appartamenti esistenti prima di importare"
        '
        'cmbEdificio
        '
        Me.cmbEdificio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbEdificio.DisplayMember = "Text"
        Me.cmbEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbEdificio.FormattingEnabled = True
        Me.cmbEdificio.ItemHeight = 15
        Me.cmbEdificio.Location = New System.Drawing.Point(216, 3)
        Me.cmbEdificio.Name = "cmbEdificio"
        Me.cmbEdificio.Size = New System.Drawing.Size(326, 21)
        Me.cmbEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbEdificio.TabIndex = 7
        Me.cmbEdificio.Visible = False
        '
        'txtNomeFilePreventivo
        '
        Me.txtNomeFilePreventivo.BackColor = System.Drawing.Color.White
        Me.txtNomeFilePreventivo.Border.Class = "TextBoxBorder"
        Me.txtNomeFilePreventivo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeFilePreventivo.ButtonCustom.Visible = True
        Me.txtNomeFilePreventivo.ButtonCustom2.Visible = True
        Me.txtNomeFilePreventivo.DisabledBackColor = System.Drawing.Color.White
        Me.txtNomeFilePreventivo.ForeColor = System.Drawing.Color.Black
        Me.txtNomeFilePreventivo.Location = New System.Drawing.Point(20, 49)
        Me.txtNomeFilePreventivo.Name = "txtNomeFilePreventivo"
        Me.txtNomeFilePreventivo.PreventEnterBeep = True
        Me.txtNomeFilePreventivo.ReadOnly = True
        Me.txtNomeFilePreventivo.Size = New System.Drawing.Size(540, 21)
        Me.txtNomeFilePreventivo.TabIndex = 0
        Me.txtNomeFilePreventivo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNomeFilePreventivo.WatermarkText = "seleziona un file..."
        '
        'lblFabb
        '
        Me.lblFabb.AutoSize = True
        Me.lblFabb.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFabb.Location = New System.Drawing.Point(20, 110)
        Me.lblFabb.Name = "lblFabb"
        Me.lblFabb.Size = New System.Drawing.Size(338, 13)
        Me.lblFabb.TabIndex = 13
        Me.lblFabb.Text = "Seleziona la modalità di valutazione da cui prelevo i fabbisogni ideali *"
        Me.lblFabb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFabb.Visible = False
        '
        'chkOpzioni
        '
        Me.chkOpzioni.AutoSize = True
        Me.chkOpzioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpzioni.Location = New System.Drawing.Point(20, 219)
        Me.chkOpzioni.Name = "chkOpzioni"
        Me.chkOpzioni.Size = New System.Drawing.Size(118, 16)
        Me.chkOpzioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkOpzioni.TabIndex = 4
        Me.chkOpzioni.Text = "Visualizza le opzioni"
        Me.chkOpzioni.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkZNR, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCentrali, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblEdificio, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbEdificio, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LogicalTipBox2, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LogicalTipBox3, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LogicalTipBox4, 2, 6)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(17, 241)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(634, 83)
        Me.TableLayoutPanel2.TabIndex = 5
        Me.TableLayoutPanel2.Visible = False
        '
        'LogicalTipBox2
        '
        Me.LogicalTipBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalTipBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox2.Image = CType(resources.GetObject("LogicalTipBox2.Image"), System.Drawing.Image)
        Me.LogicalTipBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalTipBox2.Location = New System.Drawing.Point(548, 5)
        Me.LogicalTipBox2.Name = "LogicalTipBox2"
        Me.LogicalTipBox2.Size = New System.Drawing.Size(16, 16)
        Me.LogicalTipBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogicalTipBox2.TabIndex = 47
        Me.LogicalTipBox2.TabStop = False
        Me.LogicalTipBox2.Visible = False
        '
        'LogicalTipBox3
        '
        Me.LogicalTipBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalTipBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox3.Image = CType(resources.GetObject("LogicalTipBox3.Image"), System.Drawing.Image)
        Me.LogicalTipBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalTipBox3.Location = New System.Drawing.Point(216, 32)
        Me.LogicalTipBox3.Name = "LogicalTipBox3"
        Me.LogicalTipBox3.Size = New System.Drawing.Size(16, 16)
        Me.LogicalTipBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogicalTipBox3.TabIndex = 47
        Me.LogicalTipBox3.TabStop = False
        Me.LogicalTipBox3.Visible = False
        '
        'LogicalTipBox4
        '
        Me.LogicalTipBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LogicalTipBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox4.Image = CType(resources.GetObject("LogicalTipBox4.Image"), System.Drawing.Image)
        Me.LogicalTipBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalTipBox4.Location = New System.Drawing.Point(216, 59)
        Me.LogicalTipBox4.Name = "LogicalTipBox4"
        Me.LogicalTipBox4.Size = New System.Drawing.Size(16, 16)
        Me.LogicalTipBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogicalTipBox4.TabIndex = 47
        Me.LogicalTipBox4.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(13, 21)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 13)
        Me.LinkLabel1.TabIndex = 55
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Ultima importazione..."
        '
        'PanelUltimiFiles
        '
        Me.PanelUltimiFiles.AutoSize = True
        Me.PanelUltimiFiles.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelUltimiFiles.Controls.Add(Me.Label1)
        Me.PanelUltimiFiles.Controls.Add(Me.LinkLabel3)
        Me.PanelUltimiFiles.Controls.Add(Me.LinkLabel2)
        Me.PanelUltimiFiles.Controls.Add(Me.LinkLabel1)
        Me.PanelUltimiFiles.Location = New System.Drawing.Point(20, 97)
        Me.PanelUltimiFiles.Name = "PanelUltimiFiles"
        Me.PanelUltimiFiles.Size = New System.Drawing.Size(128, 68)
        Me.PanelUltimiFiles.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(-3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Ultimi files importati:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(13, 55)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(112, 13)
        Me.LinkLabel3.TabIndex = 55
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Ultima importazione..."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(13, 38)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(112, 13)
        Me.LinkLabel2.TabIndex = 55
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Ultima importazione..."
        '
        'LogicalTipBoxFabb
        '
        Me.LogicalTipBoxFabb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBoxFabb.Image = CType(resources.GetObject("LogicalTipBoxFabb.Image"), System.Drawing.Image)
        Me.LogicalTipBoxFabb.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalTipBoxFabb.Location = New System.Drawing.Point(565, 130)
        Me.LogicalTipBoxFabb.Name = "LogicalTipBoxFabb"
        Me.LogicalTipBoxFabb.Size = New System.Drawing.Size(16, 16)
        Me.LogicalTipBoxFabb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogicalTipBoxFabb.TabIndex = 47
        Me.LogicalTipBoxFabb.TabStop = False
        Me.LogicalTipBoxFabb.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(17, 403)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(713, 30)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWarning.Location = New System.Drawing.Point(17, 152)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(593, 13)
        Me.lblWarning.TabIndex = 57
        Me.lblWarning.Text = "Attenzione: la norma UNI 10200:2018 prevede che vengano utilizzati i fabbisogni en" & _
            "ergetici in condizioni di DIAGNOSI (A3)"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWarning.Visible = False
        '
        'lblTipoCont
        '
        Me.lblTipoCont.AutoSize = True
        Me.lblTipoCont.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoCont.Location = New System.Drawing.Point(17, 178)
        Me.lblTipoCont.Name = "lblTipoCont"
        Me.lblTipoCont.Size = New System.Drawing.Size(174, 13)
        Me.lblTipoCont.TabIndex = 48
        Me.lblTipoCont.Text = "Seleziona il tipo di contabilizzazione"
        Me.lblTipoCont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTipoCont.Visible = False
        '
        'cmbDiagnosi
        '
        Me.cmbDiagnosi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiagnosi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiagnosi.ForeColor = System.Drawing.Color.Black
        Me.cmbDiagnosi.ItemHeight = 15
        Me.cmbDiagnosi.Location = New System.Drawing.Point(20, 126)
        Me.cmbDiagnosi.Name = "cmbDiagnosi"
        Me.cmbDiagnosi.Size = New System.Drawing.Size(539, 21)
        Me.cmbDiagnosi.TabIndex = 2
        Me.cmbDiagnosi.Visible = False
        '
        'cmbTipoDiContab
        '
        Me.cmbTipoDiContab.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiContab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiContab.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiContab.ItemHeight = 15
        Me.cmbTipoDiContab.Location = New System.Drawing.Point(17, 194)
        Me.cmbTipoDiContab.Name = "cmbTipoDiContab"
        Me.cmbTipoDiContab.Size = New System.Drawing.Size(203, 21)
        Me.cmbTipoDiContab.TabIndex = 3
        Me.cmbTipoDiContab.Visible = False
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(17, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(611, 35)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Seleziona un file di TERMOLOG per il calcolo previsionale o consuntivo. Il modello" & _
            " energetico deve tenere conto sia degli interventi sulle parti comuni che quelli" & _
            " effettuati nei singoli alloggi"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctrImportaEpix_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelUltimiFiles)
        Me.Controls.Add(Me.cmbTipoDiContab)
        Me.Controls.Add(Me.lblTipoCont)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkOpzioni)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.chkEliminaUI)
        Me.Controls.Add(Me.lblFabb)
        Me.Controls.Add(Me.txtNomeFilePreventivo)
        Me.Controls.Add(Me.cmbDiagnosi)
        Me.Controls.Add(Me.LogicalTipBoxFabb)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrImportaEpix_1"
        Me.Size = New System.Drawing.Size(748, 446)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUltimiFiles.ResumeLayout(False)
        Me.PanelUltimiFiles.PerformLayout()
        CType(Me.LogicalTipBoxFabb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCentrali As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblEdificio As System.Windows.Forms.Label
    Friend WithEvents chkEliminaUI As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LogicalTipBoxFabb As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox2 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox3 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox4 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtNomeFilePreventivo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblFabb As System.Windows.Forms.Label
    Friend WithEvents chkOpzioni As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelUltimiFiles As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblTipoCont As System.Windows.Forms.Label
    Friend WithEvents cmbDiagnosi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoDiContab As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
End Namespace
