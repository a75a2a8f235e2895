<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSACE_AQE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSACE_AQE))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbOrigineDati = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTipologiaEdilizia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSottoTipoMetodologiaCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCaratteristicheCostruttive = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbMetodologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoIntervento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAnnoRinn = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAnnoFV = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtNZEB = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtInvolucro = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtImpianti = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtBACS = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'cmbOrigineDati
        '
        Me.cmbOrigineDati.DisplayMember = "Text"
        Me.cmbOrigineDati.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrigineDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrigineDati.ForeColor = System.Drawing.Color.Black
        Me.cmbOrigineDati.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOrigineDati, "cmbOrigineDati")
        Me.cmbOrigineDati.Name = "cmbOrigineDati"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'cmbTipologiaEdilizia
        '
        Me.cmbTipologiaEdilizia.DisplayMember = "Text"
        Me.cmbTipologiaEdilizia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaEdilizia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaEdilizia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaEdilizia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaEdilizia, "cmbTipologiaEdilizia")
        Me.cmbTipologiaEdilizia.Name = "cmbTipologiaEdilizia"
        '
        'cmbSottoTipoMetodologiaCalcolo
        '
        Me.cmbSottoTipoMetodologiaCalcolo.DisplayMember = "Text"
        Me.cmbSottoTipoMetodologiaCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoTipoMetodologiaCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSottoTipoMetodologiaCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoTipoMetodologiaCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSottoTipoMetodologiaCalcolo, "cmbSottoTipoMetodologiaCalcolo")
        Me.cmbSottoTipoMetodologiaCalcolo.Name = "cmbSottoTipoMetodologiaCalcolo"
        '
        'cmbCaratteristicheCostruttive
        '
        Me.cmbCaratteristicheCostruttive.DisplayMember = "Text"
        Me.cmbCaratteristicheCostruttive.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaratteristicheCostruttive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaratteristicheCostruttive.ForeColor = System.Drawing.Color.Black
        Me.cmbCaratteristicheCostruttive.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCaratteristicheCostruttive, "cmbCaratteristicheCostruttive")
        Me.cmbCaratteristicheCostruttive.Name = "cmbCaratteristicheCostruttive"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        '
        'cmbMetodologia
        '
        Me.cmbMetodologia.DisplayMember = "Text"
        Me.cmbMetodologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodologia.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodologia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMetodologia, "cmbMetodologia")
        Me.cmbMetodologia.Name = "cmbMetodologia"
        '
        'cmbTipoIntervento
        '
        Me.cmbTipoIntervento.DisplayMember = "Text"
        Me.cmbTipoIntervento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIntervento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoIntervento, "cmbTipoIntervento")
        Me.cmbTipoIntervento.Name = "cmbTipoIntervento"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoIntervento, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbMetodologia, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbUI, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUI, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCaratteristicheCostruttive, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSottoTipoMetodologiaCalcolo, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipologiaEdilizia, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbOrigineDati, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAnnoRinn, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAnnoFV, 1, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtAnnoRinn
        '
        resources.ApplyResources(Me.txtAnnoRinn, "txtAnnoRinn")
        Me.txtAnnoRinn.Name = "txtAnnoRinn"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtAnnoFV
        '
        resources.ApplyResources(Me.txtAnnoFV, "txtAnnoFV")
        Me.txtAnnoFV.Name = "txtAnnoFV"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtNZEB)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtNZEB
        '
        resources.ApplyResources(Me.txtNZEB, "txtNZEB")
        Me.txtNZEB.Name = "txtNZEB"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtInvolucro)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtInvolucro
        '
        resources.ApplyResources(Me.txtInvolucro, "txtInvolucro")
        Me.txtInvolucro.Name = "txtInvolucro"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtImpianti)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtImpianti
        '
        resources.ApplyResources(Me.txtImpianti, "txtImpianti")
        Me.txtImpianti.Name = "txtImpianti"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtBACS)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtBACS
        '
        resources.ApplyResources(Me.txtBACS, "txtBACS")
        Me.txtBACS.Name = "txtBACS"
        '
        'frmSACE_AQE
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSACE_AQE"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents cmbOrigineDati As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents cmbTipologiaEdilizia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbSottoTipoMetodologiaCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbCaratteristicheCostruttive As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbMetodologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTipoIntervento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoRinn As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtNZEB As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtInvolucro As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtImpianti As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtBACS As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoFV As System.Windows.Forms.TextBox
End Class
