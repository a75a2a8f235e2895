Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cmbTipoDiProgetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumGen = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoCamino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtComune = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtNumGen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'cmbTipoDiProgetto
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbTipoDiProgetto, 2)
        Me.cmbTipoDiProgetto.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoDiProgetto, "cmbTipoDiProgetto")
        Me.cmbTipoDiProgetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiProgetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiProgetto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiProgetto.FormattingEnabled = True
        Me.cmbTipoDiProgetto.Name = "cmbTipoDiProgetto"
        Me.cmbTipoDiProgetto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbTipoDiProgetto, resources.GetString("cmbTipoDiProgetto.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtNumGen
        '
        resources.ApplyResources(Me.txtNumGen, "txtNumGen")
        Me.txtNumGen.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtNumGen.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumGen.Name = "txtNumGen"
        Me.ToolTip1.SetToolTip(Me.txtNumGen, resources.GetString("txtNumGen.ToolTip"))
        Me.txtNumGen.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbGeneratore
        '
        Me.cmbGeneratore.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGeneratore, "cmbGeneratore")
        Me.cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGeneratore.DropDownHeight = 300
        Me.cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbGeneratore, resources.GetString("cmbGeneratore.ToolTip"))
        '
        'ToolTip1
        '
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbTipoGeneratore, resources.GetString("cmbTipoGeneratore.ToolTip"))
        '
        'cmbTipoDiCalcolo
        '
        Me.cmbTipoDiCalcolo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoDiCalcolo, "cmbTipoDiCalcolo")
        Me.cmbTipoDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiCalcolo.FormattingEnabled = True
        Me.cmbTipoDiCalcolo.Name = "cmbTipoDiCalcolo"
        Me.cmbTipoDiCalcolo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbTipoDiCalcolo, resources.GetString("cmbTipoDiCalcolo.ToolTip"))
        '
        'cmbTipoCamino
        '
        Me.cmbTipoCamino.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoCamino, "cmbTipoCamino")
        Me.cmbTipoCamino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCamino.DropDownHeight = 300
        Me.cmbTipoCamino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCamino.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCamino.FormattingEnabled = True
        Me.cmbTipoCamino.Name = "cmbTipoCamino"
        Me.cmbTipoCamino.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbTipoCamino, resources.GetString("cmbTipoCamino.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.img_camini2FLAT
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoCamino, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoDiProgetto, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNumGen, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoDiCalcolo, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoGeneratore, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbGeneratore, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.txtComune, 0, 13)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtComune
        '
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.AutoValidazione = True
        Me.txtComune.BackColor = System.Drawing.Color.White
        Me.txtComune.CampoID = "IDComune"
        Me.txtComune.CampoRicerca = "Comune"
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtComune, 2)
        Me.txtComune.ID = -1
        Me.txtComune.Name = "txtComune"
        Me.txtComune.TextRicerca = Nothing
        '
        'BackgroundWorker1
        '
        '
        'frmWizard
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtNumGen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbTipoDiProgetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNumGen As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtComune As Archivi.Lookup.LookupComune
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDiCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCamino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

End Class
End Namespace
