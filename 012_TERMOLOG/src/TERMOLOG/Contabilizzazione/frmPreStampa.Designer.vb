Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreStampa
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreStampa))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtCAP = New System.Windows.Forms.TextBox()
        Me.txtComune = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbNomeCognome = New System.Windows.Forms.ComboBox()
        Me.butModificaAnag = New DevComponents.DotNetBar.ButtonX()
        Me.butSelezionaAnag = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelPreventivo = New System.Windows.Forms.Panel()
        Me.chkPrev_Spese = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrev_Mille = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrev_Rad = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrev_Condo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrev_Cop = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelConsuntivo = New System.Windows.Forms.Panel()
        Me.chkCons_Spese = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCons_Mille = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCons_Rad = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCons_Condo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCons_Cop = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelCondominio = New System.Windows.Forms.Panel()
        Me.chkCond_Computo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCond_Condo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCond_Cop = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblTitoloCapitoli = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelOpzioni = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreventivo.SuspendLayout()
        Me.PanelConsuntivo.SuspendLayout()
        Me.PanelCondominio.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelOpzioni.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtProvincia)
        Me.Panel1.Controls.Add(Me.txtCAP)
        Me.Panel1.Controls.Add(Me.txtComune)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmbNomeCognome)
        Me.Panel1.Controls.Add(Me.butModificaAnag)
        Me.Panel1.Controls.Add(Me.butSelezionaAnag)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.txtTelefono)
        Me.Panel1.Controls.Add(Me.txtIndirizzo)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtProvincia
        '
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.Name = "txtProvincia"
        '
        'txtCAP
        '
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        '
        'txtComune
        '
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbNomeCognome
        '
        Me.cmbNomeCognome.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNomeCognome, "cmbNomeCognome")
        Me.cmbNomeCognome.Name = "cmbNomeCognome"
        '
        'butModificaAnag
        '
        Me.butModificaAnag.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butModificaAnag.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butModificaAnag.Image = CType(resources.GetObject("butModificaAnag.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butModificaAnag, "butModificaAnag")
        Me.butModificaAnag.Name = "butModificaAnag"
        Me.butModificaAnag.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'butSelezionaAnag
        '
        Me.butSelezionaAnag.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaAnag.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butSelezionaAnag.Image = CType(resources.GetObject("butSelezionaAnag.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butSelezionaAnag, "butSelezionaAnag")
        Me.butSelezionaAnag.Name = "butSelezionaAnag"
        Me.butSelezionaAnag.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'txtTelefono
        '
        resources.ApplyResources(Me.txtTelefono, "txtTelefono")
        Me.txtTelefono.Name = "txtTelefono"
        '
        'txtIndirizzo
        '
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'PanelPreventivo
        '
        Me.PanelPreventivo.Controls.Add(Me.chkPrev_Spese)
        Me.PanelPreventivo.Controls.Add(Me.chkPrev_Mille)
        Me.PanelPreventivo.Controls.Add(Me.chkPrev_Rad)
        Me.PanelPreventivo.Controls.Add(Me.chkPrev_Condo)
        Me.PanelPreventivo.Controls.Add(Me.chkPrev_Cop)
        resources.ApplyResources(Me.PanelPreventivo, "PanelPreventivo")
        Me.PanelPreventivo.Name = "PanelPreventivo"
        '
        'chkPrev_Spese
        '
        resources.ApplyResources(Me.chkPrev_Spese, "chkPrev_Spese")
        '
        '
        '
        Me.chkPrev_Spese.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrev_Spese.Checked = True
        Me.chkPrev_Spese.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrev_Spese.CheckValue = "Y"
        Me.chkPrev_Spese.Name = "chkPrev_Spese"
        Me.chkPrev_Spese.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrev_Mille
        '
        resources.ApplyResources(Me.chkPrev_Mille, "chkPrev_Mille")
        '
        '
        '
        Me.chkPrev_Mille.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrev_Mille.Checked = True
        Me.chkPrev_Mille.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrev_Mille.CheckValue = "Y"
        Me.chkPrev_Mille.Name = "chkPrev_Mille"
        Me.chkPrev_Mille.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrev_Rad
        '
        resources.ApplyResources(Me.chkPrev_Rad, "chkPrev_Rad")
        '
        '
        '
        Me.chkPrev_Rad.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrev_Rad.Name = "chkPrev_Rad"
        Me.chkPrev_Rad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrev_Condo
        '
        resources.ApplyResources(Me.chkPrev_Condo, "chkPrev_Condo")
        '
        '
        '
        Me.chkPrev_Condo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrev_Condo.Checked = True
        Me.chkPrev_Condo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrev_Condo.CheckValue = "Y"
        Me.chkPrev_Condo.Name = "chkPrev_Condo"
        Me.chkPrev_Condo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPrev_Cop
        '
        resources.ApplyResources(Me.chkPrev_Cop, "chkPrev_Cop")
        '
        '
        '
        Me.chkPrev_Cop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPrev_Cop.Checked = True
        Me.chkPrev_Cop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrev_Cop.CheckValue = "Y"
        Me.chkPrev_Cop.Name = "chkPrev_Cop"
        Me.chkPrev_Cop.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelConsuntivo
        '
        Me.PanelConsuntivo.Controls.Add(Me.chkCons_Spese)
        Me.PanelConsuntivo.Controls.Add(Me.chkCons_Mille)
        Me.PanelConsuntivo.Controls.Add(Me.chkCons_Rad)
        Me.PanelConsuntivo.Controls.Add(Me.chkCons_Condo)
        Me.PanelConsuntivo.Controls.Add(Me.chkCons_Cop)
        resources.ApplyResources(Me.PanelConsuntivo, "PanelConsuntivo")
        Me.PanelConsuntivo.Name = "PanelConsuntivo"
        '
        'chkCons_Spese
        '
        resources.ApplyResources(Me.chkCons_Spese, "chkCons_Spese")
        '
        '
        '
        Me.chkCons_Spese.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCons_Spese.Checked = True
        Me.chkCons_Spese.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCons_Spese.CheckValue = "Y"
        Me.chkCons_Spese.Name = "chkCons_Spese"
        Me.chkCons_Spese.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCons_Mille
        '
        resources.ApplyResources(Me.chkCons_Mille, "chkCons_Mille")
        '
        '
        '
        Me.chkCons_Mille.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCons_Mille.Checked = True
        Me.chkCons_Mille.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCons_Mille.CheckValue = "Y"
        Me.chkCons_Mille.Name = "chkCons_Mille"
        Me.chkCons_Mille.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCons_Rad
        '
        resources.ApplyResources(Me.chkCons_Rad, "chkCons_Rad")
        '
        '
        '
        Me.chkCons_Rad.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCons_Rad.Name = "chkCons_Rad"
        Me.chkCons_Rad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCons_Condo
        '
        resources.ApplyResources(Me.chkCons_Condo, "chkCons_Condo")
        '
        '
        '
        Me.chkCons_Condo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCons_Condo.Checked = True
        Me.chkCons_Condo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCons_Condo.CheckValue = "Y"
        Me.chkCons_Condo.Name = "chkCons_Condo"
        Me.chkCons_Condo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCons_Cop
        '
        resources.ApplyResources(Me.chkCons_Cop, "chkCons_Cop")
        '
        '
        '
        Me.chkCons_Cop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCons_Cop.Checked = True
        Me.chkCons_Cop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCons_Cop.CheckValue = "Y"
        Me.chkCons_Cop.Name = "chkCons_Cop"
        Me.chkCons_Cop.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelCondominio
        '
        Me.PanelCondominio.Controls.Add(Me.chkCond_Computo)
        Me.PanelCondominio.Controls.Add(Me.chkCond_Condo)
        Me.PanelCondominio.Controls.Add(Me.chkCond_Cop)
        resources.ApplyResources(Me.PanelCondominio, "PanelCondominio")
        Me.PanelCondominio.Name = "PanelCondominio"
        '
        'chkCond_Computo
        '
        resources.ApplyResources(Me.chkCond_Computo, "chkCond_Computo")
        '
        '
        '
        Me.chkCond_Computo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCond_Computo.Name = "chkCond_Computo"
        Me.chkCond_Computo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCond_Condo
        '
        resources.ApplyResources(Me.chkCond_Condo, "chkCond_Condo")
        '
        '
        '
        Me.chkCond_Condo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCond_Condo.Checked = True
        Me.chkCond_Condo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCond_Condo.CheckValue = "Y"
        Me.chkCond_Condo.Name = "chkCond_Condo"
        Me.chkCond_Condo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkCond_Cop
        '
        resources.ApplyResources(Me.chkCond_Cop, "chkCond_Cop")
        '
        '
        '
        Me.chkCond_Cop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCond_Cop.Checked = True
        Me.chkCond_Cop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCond_Cop.CheckValue = "Y"
        Me.chkCond_Cop.Name = "chkCond_Cop"
        Me.chkCond_Cop.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTitoloCapitoli
        '
        resources.ApplyResources(Me.lblTitoloCapitoli, "lblTitoloCapitoli")
        Me.lblTitoloCapitoli.ForeColor = System.Drawing.Color.Gray
        Me.lblTitoloCapitoli.Name = "lblTitoloCapitoli"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloCapitoli, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelOpzioni, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'PanelOpzioni
        '
        resources.ApplyResources(Me.PanelOpzioni, "PanelOpzioni")
        Me.PanelOpzioni.Controls.Add(Me.PanelConsuntivo)
        Me.PanelOpzioni.Controls.Add(Me.PanelCondominio)
        Me.PanelOpzioni.Controls.Add(Me.PanelPreventivo)
        Me.PanelOpzioni.Name = "PanelOpzioni"
        '
        'frmPreStampa
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreStampa"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreventivo.ResumeLayout(False)
        Me.PanelPreventivo.PerformLayout()
        Me.PanelConsuntivo.ResumeLayout(False)
        Me.PanelConsuntivo.PerformLayout()
        Me.PanelCondominio.ResumeLayout(False)
        Me.PanelCondominio.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelOpzioni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelPreventivo As System.Windows.Forms.Panel
    Friend WithEvents chkPrev_Spese As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrev_Mille As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrev_Rad As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrev_Condo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrev_Cop As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelConsuntivo As System.Windows.Forms.Panel
    Friend WithEvents chkCons_Spese As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCons_Mille As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCons_Rad As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCons_Condo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCons_Cop As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelCondominio As System.Windows.Forms.Panel
    Friend WithEvents chkCond_Computo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCond_Condo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCond_Cop As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblTitoloCapitoli As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents butSelezionaAnag As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butModificaAnag As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbNomeCognome As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelOpzioni As System.Windows.Forms.Panel
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents txtCAP As System.Windows.Forms.TextBox
    Friend WithEvents txtComune As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
End Class
End Namespace
