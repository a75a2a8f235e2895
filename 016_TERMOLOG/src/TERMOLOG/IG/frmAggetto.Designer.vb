Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAggetto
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAggetto))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.TokenEditor1 = New DevComponents.DotNetBar.Controls.TokenEditor()
    Me.lblAllinea = New System.Windows.Forms.Label()
    Me.cmbAllinea = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.lblDistanzaUM = New System.Windows.Forms.Label()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.txtNome = New System.Windows.Forms.TextBox()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.txtDeltaY = New System.Windows.Forms.TextBox()
    Me.lblDistanza = New System.Windows.Forms.Label()
    Me.txtSpessore = New System.Windows.Forms.TextBox()
    Me.lblSpessore = New System.Windows.Forms.Label()
    Me.pctAnteprima = New System.Windows.Forms.PictureBox()
    Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
    Me.CtrColore1 = New TERMOLOG.Strumenti.ctrColore()
    Me.TableLayoutPanel1.SuspendLayout()
    CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TableLayoutPanel2.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    '
    'OK_Button
    '
    resources.ApplyResources(Me.OK_Button, "OK_Button")
    Me.OK_Button.Name = "OK_Button"
    '
    'Cancel_Button
    '
    resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.Name = "Cancel_Button"
    '
    'TokenEditor1
    '
    resources.ApplyResources(Me.TokenEditor1, "TokenEditor1")
    Me.TokenEditor1.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.TokenEditor1.BackgroundStyle.Class = "DateTimeInputBackground"
    Me.TokenEditor1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
    Me.TableLayoutPanel2.SetColumnSpan(Me.TokenEditor1, 2)
    Me.TokenEditor1.DropDownButtonVisible = True
    Me.TokenEditor1.Name = "TokenEditor1"
    Me.TokenEditor1.Separators.Add(resources.GetString("TokenEditor1.Separators"))
    Me.TokenEditor1.TextSeparator = ";"
    '
    'lblAllinea
    '
    resources.ApplyResources(Me.lblAllinea, "lblAllinea")
    Me.lblAllinea.Name = "lblAllinea"
    '
    'cmbAllinea
    '
    resources.ApplyResources(Me.cmbAllinea, "cmbAllinea")
    Me.TableLayoutPanel2.SetColumnSpan(Me.cmbAllinea, 2)
    Me.cmbAllinea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbAllinea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbAllinea.DropDownWidth = 480
    Me.cmbAllinea.ForeColor = System.Drawing.Color.Black
    Me.cmbAllinea.FormattingEnabled = True
    Me.cmbAllinea.Items.AddRange(New Object() {resources.GetString("cmbAllinea.Items"), resources.GetString("cmbAllinea.Items1"), resources.GetString("cmbAllinea.Items2")})
    Me.cmbAllinea.Name = "cmbAllinea"
    '
    'lblDistanzaUM
    '
    resources.ApplyResources(Me.lblDistanzaUM, "lblDistanzaUM")
    Me.lblDistanzaUM.Name = "lblDistanzaUM"
    '
    'Label12
    '
    resources.ApplyResources(Me.Label12, "Label12")
    Me.Label12.Name = "Label12"
    '
    'txtNome
    '
    resources.ApplyResources(Me.txtNome, "txtNome")
    Me.TableLayoutPanel2.SetColumnSpan(Me.txtNome, 2)
    Me.txtNome.Name = "txtNome"
    '
    'Label8
    '
    resources.ApplyResources(Me.Label8, "Label8")
    Me.Label8.Name = "Label8"
    '
    'Label6
    '
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.Name = "Label6"
    '
    'txtDeltaY
    '
    resources.ApplyResources(Me.txtDeltaY, "txtDeltaY")
    Me.txtDeltaY.Name = "txtDeltaY"
    '
    'lblDistanza
    '
    resources.ApplyResources(Me.lblDistanza, "lblDistanza")
    Me.lblDistanza.Name = "lblDistanza"
    '
    'txtSpessore
    '
    resources.ApplyResources(Me.txtSpessore, "txtSpessore")
    Me.txtSpessore.Name = "txtSpessore"
    '
    'lblSpessore
    '
    resources.ApplyResources(Me.lblSpessore, "lblSpessore")
    Me.lblSpessore.Name = "lblSpessore"
    '
    'pctAnteprima
    '
    resources.ApplyResources(Me.pctAnteprima, "pctAnteprima")
    Me.pctAnteprima.Name = "pctAnteprima"
    Me.pctAnteprima.TabStop = False
    '
    'txtNote
    '
    resources.ApplyResources(Me.txtNote, "txtNote")
    Me.txtNote.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.txtNote.Border.Class = "TextBoxBorder"
    Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
    Me.TableLayoutPanel2.SetColumnSpan(Me.txtNote, 3)
    Me.txtNote.DisabledBackColor = System.Drawing.Color.White
    Me.txtNote.ForeColor = System.Drawing.Color.Black
    Me.txtNote.Name = "txtNote"
    Me.txtNote.PreventEnterBeep = True
    '
    'TableLayoutPanel2
    '
    resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
    Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.txtNote, 0, 5)
    Me.TableLayoutPanel2.Controls.Add(Me.txtNome, 1, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.CtrColore1, 0, 6)
    Me.TableLayoutPanel2.Controls.Add(Me.lblSpessore, 0, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.txtSpessore, 1, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label12, 2, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.TokenEditor1, 1, 4)
    Me.TableLayoutPanel2.Controls.Add(Me.lblDistanza, 0, 2)
    Me.TableLayoutPanel2.Controls.Add(Me.cmbAllinea, 1, 3)
    Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 4)
    Me.TableLayoutPanel2.Controls.Add(Me.lblAllinea, 0, 3)
    Me.TableLayoutPanel2.Controls.Add(Me.txtDeltaY, 1, 2)
    Me.TableLayoutPanel2.Controls.Add(Me.lblDistanzaUM, 2, 2)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    '
    'CtrColore1
    '
    resources.ApplyResources(Me.CtrColore1, "CtrColore1")
    Me.CtrColore1.BackColor = System.Drawing.Color.White
    Me.CtrColore1.ColoreBordo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.CtrColore1.ColoreRiempiemento = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.TableLayoutPanel2.SetColumnSpan(Me.CtrColore1, 3)
    Me.CtrColore1.Name = "CtrColore1"
    Me.CtrColore1.NoSalva = False
    Me.CtrColore1.Solido = False
    Me.CtrColore1.Spessore = CType(0.0!, Single)
    Me.CtrColore1.Stile = -1
    Me.CtrColore1.TestoPulsante = "Salva combinazione"
    '
    'frmAggetto
    '
    Me.AcceptButton = Me.OK_Button
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.CancelButton = Me.Cancel_Button
    Me.Controls.Add(Me.TableLayoutPanel2)
    Me.Controls.Add(Me.pctAnteprima)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmAggetto"
    Me.TableLayoutPanel1.ResumeLayout(False)
    CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.TableLayoutPanel2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents OK_Button As Button
  Friend WithEvents Cancel_Button As Button
  Friend WithEvents lblDistanzaUM As Label
  Friend WithEvents Label12 As Label
  Friend WithEvents txtNome As TextBox
  Friend WithEvents Label8 As Label
  Friend WithEvents Label6 As Label
  Friend WithEvents txtDeltaY As TextBox
  Friend WithEvents lblDistanza As Label
  Friend WithEvents txtSpessore As TextBox
  Friend WithEvents lblSpessore As Label
  Friend WithEvents lblAllinea As Label
  Friend WithEvents cmbAllinea As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents CtrColore1 As TERMOLOG.Strumenti.ctrColore
  Friend WithEvents TokenEditor1 As DevComponents.DotNetBar.Controls.TokenEditor
  Friend WithEvents pctAnteprima As PictureBox
  Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
End Class
End Namespace
