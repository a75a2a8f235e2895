<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCloud_Utente
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloud_Utente))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pctImmagineUtente = New System.Windows.Forms.PictureBox()
        Me.LinkEliminaImmagine = New System.Windows.Forms.LinkLabel()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbProfessione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNickname = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbProv = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTelefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pctImmagineUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        Me.SuspendLayout()
        'TableLayoutPanel1
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        'OK_Button
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        'Cancel_Button
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        'pctImmagineUtente
        resources.ApplyResources(Me.pctImmagineUtente, "pctImmagineUtente")
        Me.pctImmagineUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctImmagineUtente.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.utente_grande
        Me.pctImmagineUtente.Name = "pctImmagineUtente"
        Me.pctImmagineUtente.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctImmagineUtente, resources.GetString("pctImmagineUtente.ToolTip"))
        'LinkEliminaImmagine
        resources.ApplyResources(Me.LinkEliminaImmagine, "LinkEliminaImmagine")
        Me.LinkEliminaImmagine.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkEliminaImmagine.LinkColor = System.Drawing.Color.Black
        Me.LinkEliminaImmagine.Name = "LinkEliminaImmagine"
        Me.LinkEliminaImmagine.TabStop = True
        'txtNome
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'cmbProfessione
        resources.ApplyResources(Me.cmbProfessione, "cmbProfessione")
        Me.cmbProfessione.DisplayMember = "Text"
        Me.cmbProfessione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProfessione.FormattingEnabled = True
        Me.cmbProfessione.Name = "cmbProfessione"
        Me.cmbProfessione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        'txtCognome
        resources.ApplyResources(Me.txtCognome, "txtCognome")
        Me.txtCognome.Border.Class = "TextBoxBorder"
        Me.txtCognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCognome, resources.GetString("txtCognome.ToolTip"))
        Me.txtCognome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtNickname
        resources.ApplyResources(Me.txtNickname, "txtNickname")
        Me.txtNickname.Border.Class = "TextBoxBorder"
        Me.txtNickname.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNickname.Name = "txtNickname"
        Me.txtNickname.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNickname, resources.GetString("txtNickname.ToolTip"))
        Me.txtNickname.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtCitta
        resources.ApplyResources(Me.txtCitta, "txtCitta")
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCitta, resources.GetString("txtCitta.ToolTip"))
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtIndirizzo
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'cmbProv
        resources.ApplyResources(Me.cmbProv, "cmbProv")
        Me.cmbProv.DisplayMember = "Text"
        Me.cmbProv.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProv.FormattingEnabled = True
        Me.cmbProv.Name = "cmbProv"
        Me.cmbProv.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ToolTip1.SetToolTip(Me.cmbProv, resources.GetString("cmbProv.ToolTip"))
        'txtCAP
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCAP, resources.GetString("txtCAP.ToolTip"))
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtTelefono
        resources.ApplyResources(Me.txtTelefono, "txtTelefono")
        Me.txtTelefono.Border.Class = "TextBoxBorder"
        Me.txtTelefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtTelefono, resources.GetString("txtTelefono.ToolTip"))
        Me.txtTelefono.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtFax
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Border.Class = "TextBoxBorder"
        Me.txtFax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFax.Name = "txtFax"
        Me.txtFax.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtFax, resources.GetString("txtFax.ToolTip"))
        Me.txtFax.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'txtNote
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNote, resources.GetString("txtNote.ToolTip"))
        Me.txtNote.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        'ProgressBar
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar.Name = "ProgressBar"
        'pnlCaricamento
        Me.pnlCaricamento.Controls.Add(Me.ProgressBar)
        resources.ApplyResources(Me.pnlCaricamento, "pnlCaricamento")
        Me.pnlCaricamento.Name = "pnlCaricamento"
        'frmCloud_Utente
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtTelefono)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.cmbProv)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtCitta)
        Me.Controls.Add(Me.txtNickname)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.cmbProfessione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.LinkEliminaImmagine)
        Me.Controls.Add(Me.pctImmagineUtente)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloud_Utente"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pctImmagineUtente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtNickname As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cmbProfessione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents txtCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents pctImmagineUtente As System.Windows.Forms.PictureBox
    Private WithEvents LinkEliminaImmagine As System.Windows.Forms.LinkLabel
    Private WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cmbProv As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtTelefono As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtFax As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Private WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
