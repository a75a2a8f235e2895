Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioni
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
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioni))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CheckBox1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWPInterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAlbero_EsponiVettori = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAlbero_EsponiGeneratori = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAlbero_SingoloClick = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        '
        '
        '
        Me.CheckBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkWPInterno
        '
        resources.ApplyResources(Me.chkWPInterno, "chkWPInterno")
        '
        '
        '
        Me.chkWPInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWPInterno.Name = "chkWPInterno"
        Me.chkWPInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkAlbero_EsponiVettori
        '
        resources.ApplyResources(Me.chkAlbero_EsponiVettori, "chkAlbero_EsponiVettori")
        '
        '
        '
        Me.chkAlbero_EsponiVettori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlbero_EsponiVettori.Checked = True
        Me.chkAlbero_EsponiVettori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlbero_EsponiVettori.CheckValue = "Y"
        Me.chkAlbero_EsponiVettori.Name = "chkAlbero_EsponiVettori"
        Me.chkAlbero_EsponiVettori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkAlbero_EsponiGeneratori
        '
        resources.ApplyResources(Me.chkAlbero_EsponiGeneratori, "chkAlbero_EsponiGeneratori")
        '
        '
        '
        Me.chkAlbero_EsponiGeneratori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlbero_EsponiGeneratori.Checked = True
        Me.chkAlbero_EsponiGeneratori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlbero_EsponiGeneratori.CheckValue = "Y"
        Me.chkAlbero_EsponiGeneratori.Name = "chkAlbero_EsponiGeneratori"
        Me.chkAlbero_EsponiGeneratori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkAlbero_SingoloClick
        '
        resources.ApplyResources(Me.chkAlbero_SingoloClick, "chkAlbero_SingoloClick")
        '
        '
        '
        Me.chkAlbero_SingoloClick.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlbero_SingoloClick.Checked = True
        Me.chkAlbero_SingoloClick.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlbero_SingoloClick.CheckValue = "Y"
        Me.chkAlbero_SingoloClick.Name = "chkAlbero_SingoloClick"
        Me.chkAlbero_SingoloClick.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'frmOpzioni
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkAlbero_SingoloClick)
        Me.Controls.Add(Me.chkAlbero_EsponiGeneratori)
        Me.Controls.Add(Me.chkAlbero_EsponiVettori)
        Me.Controls.Add(Me.chkWPInterno)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioni"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWPInterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAlbero_EsponiVettori As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAlbero_EsponiGeneratori As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAlbero_SingoloClick As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
