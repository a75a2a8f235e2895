<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_PrecalcolataOOpaca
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_PrecalcolataOOpaca))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioOpaca = New System.Windows.Forms.RadioButton()
        Me.RadioPrecalcolata = New System.Windows.Forms.RadioButton()
        Me.cmbSottoTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSpessori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLivelloConoscenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelSceltaTipo = New System.Windows.Forms.Panel()
        Me.RadioClipboard = New System.Windows.Forms.RadioButton()
        Me.RadioImmagine = New System.Windows.Forms.RadioButton()
        Me.RadioPDF = New System.Windows.Forms.RadioButton()
        Me.ButtonOpaca = New DevComponents.DotNetBar.ButtonX()
        Me.PanelBottoni = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonClipboard = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonImmagine = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonPDF = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonPrecalcolata = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelSceltaTipo.SuspendLayout()
        Me.PanelBottoni.SuspendLayout()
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
        'RadioOpaca
        '
        resources.ApplyResources(Me.RadioOpaca, "RadioOpaca")
        Me.RadioOpaca.Checked = True
        Me.RadioOpaca.Name = "RadioOpaca"
        Me.RadioOpaca.TabStop = True
        Me.RadioOpaca.UseVisualStyleBackColor = True
        '
        'RadioPrecalcolata
        '
        resources.ApplyResources(Me.RadioPrecalcolata, "RadioPrecalcolata")
        Me.RadioPrecalcolata.Name = "RadioPrecalcolata"
        Me.RadioPrecalcolata.UseVisualStyleBackColor = True
        '
        'cmbSottoTipo
        '
        Me.cmbSottoTipo.DisplayMember = "Text"
        Me.cmbSottoTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSottoTipo, "cmbSottoTipo")
        Me.cmbSottoTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoTipo.FormattingEnabled = True
        Me.cmbSottoTipo.Name = "cmbSottoTipo"
        Me.cmbSottoTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'cmbSpessori
        '
        Me.cmbSpessori.DisplayMember = "Text"
        Me.cmbSpessori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSpessori, "cmbSpessori")
        Me.cmbSpessori.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessori.FormattingEnabled = True
        Me.cmbSpessori.Name = "cmbSpessori"
        Me.cmbSpessori.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'cmbLivelloConoscenza
        '
        Me.cmbLivelloConoscenza.DisplayMember = "Text"
        Me.cmbLivelloConoscenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLivelloConoscenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLivelloConoscenza, "cmbLivelloConoscenza")
        Me.cmbLivelloConoscenza.ForeColor = System.Drawing.Color.Black
        Me.cmbLivelloConoscenza.FormattingEnabled = True
        Me.cmbLivelloConoscenza.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbLivelloConoscenza.Name = "cmbLivelloConoscenza"
        Me.cmbLivelloConoscenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        'PanelSceltaTipo
        '
        resources.ApplyResources(Me.PanelSceltaTipo, "PanelSceltaTipo")
        Me.PanelSceltaTipo.Controls.Add(Me.RadioClipboard)
        Me.PanelSceltaTipo.Controls.Add(Me.RadioImmagine)
        Me.PanelSceltaTipo.Controls.Add(Me.RadioPDF)
        Me.PanelSceltaTipo.Controls.Add(Me.RadioOpaca)
        Me.PanelSceltaTipo.Controls.Add(Me.RadioPrecalcolata)
        Me.PanelSceltaTipo.Name = "PanelSceltaTipo"
        '
        'RadioClipboard
        '
        resources.ApplyResources(Me.RadioClipboard, "RadioClipboard")
        Me.RadioClipboard.Name = "RadioClipboard"
        Me.RadioClipboard.UseVisualStyleBackColor = True
        '
        'RadioImmagine
        '
        resources.ApplyResources(Me.RadioImmagine, "RadioImmagine")
        Me.RadioImmagine.Name = "RadioImmagine"
        Me.RadioImmagine.UseVisualStyleBackColor = True
        '
        'RadioPDF
        '
        resources.ApplyResources(Me.RadioPDF, "RadioPDF")
        Me.RadioPDF.Name = "RadioPDF"
        Me.RadioPDF.UseVisualStyleBackColor = True
        '
        'ButtonOpaca
        '
        Me.ButtonOpaca.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonOpaca, "ButtonOpaca")
        Me.ButtonOpaca.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonOpaca.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonOpaca.FocusCuesEnabled = False
        Me.ButtonOpaca.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonOpaca.HoverImage = My.Resources.Resources.nuova_strat_over
        Me.ButtonOpaca.Image = My.Resources.Resources.nuova_strat
        Me.ButtonOpaca.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonOpaca.Name = "ButtonOpaca"
        Me.ButtonOpaca.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'PanelBottoni
        '
        Me.PanelBottoni.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.PanelBottoni.Controls.Add(Me.Label4)
        Me.PanelBottoni.Controls.Add(Me.ButtonClipboard)
        Me.PanelBottoni.Controls.Add(Me.ButtonImmagine)
        Me.PanelBottoni.Controls.Add(Me.ButtonPDF)
        Me.PanelBottoni.Controls.Add(Me.ButtonPrecalcolata)
        Me.PanelBottoni.Controls.Add(Me.ButtonOpaca)
        resources.ApplyResources(Me.PanelBottoni, "PanelBottoni")
        Me.PanelBottoni.Name = "PanelBottoni"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ButtonClipboard
        '
        Me.ButtonClipboard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonClipboard, "ButtonClipboard")
        Me.ButtonClipboard.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonClipboard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonClipboard.FocusCuesEnabled = False
        Me.ButtonClipboard.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonClipboard.HoverImage = My.Resources.Resources.Raggruppa_104
        Me.ButtonClipboard.Image = My.Resources.Resources.Raggruppa_25
        Me.ButtonClipboard.Name = "ButtonClipboard"
        Me.ButtonClipboard.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'ButtonImmagine
        '
        Me.ButtonImmagine.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonImmagine, "ButtonImmagine")
        Me.ButtonImmagine.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonImmagine.FocusCuesEnabled = False
        Me.ButtonImmagine.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonImmagine.HoverImage = My.Resources.Resources.Raggruppa_105
        Me.ButtonImmagine.Image = My.Resources.Resources.Raggruppa_27
        Me.ButtonImmagine.Name = "ButtonImmagine"
        Me.ButtonImmagine.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'ButtonPDF
        '
        Me.ButtonPDF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonPDF, "ButtonPDF")
        Me.ButtonPDF.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonPDF.FocusCuesEnabled = False
        Me.ButtonPDF.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonPDF.HoverImage = My.Resources.Resources.Raggruppa_103
        Me.ButtonPDF.Image = My.Resources.Resources.Raggruppa_24
        Me.ButtonPDF.Name = "ButtonPDF"
        Me.ButtonPDF.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'ButtonPrecalcolata
        '
        Me.ButtonPrecalcolata.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonPrecalcolata, "ButtonPrecalcolata")
        Me.ButtonPrecalcolata.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonPrecalcolata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonPrecalcolata.FocusCuesEnabled = False
        Me.ButtonPrecalcolata.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ButtonPrecalcolata.HoverImage = My.Resources.Resources.nuova_pre_over
        Me.ButtonPrecalcolata.Image = My.Resources.Resources.nuova_pre
        Me.ButtonPrecalcolata.Name = "ButtonPrecalcolata"
        Me.ButtonPrecalcolata.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'frm_PrecalcolataOOpaca
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.PanelBottoni)
        Me.Controls.Add(Me.PanelSceltaTipo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbLivelloConoscenza)
        Me.Controls.Add(Me.cmbDisperdeVerso)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.cmbSpessori)
        Me.Controls.Add(Me.cmbSottoTipo)
        Me.Controls.Add(Me.cmbTipologia)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_PrecalcolataOOpaca"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelSceltaTipo.ResumeLayout(False)
        Me.PanelSceltaTipo.PerformLayout()
        Me.PanelBottoni.ResumeLayout(False)
        Me.PanelBottoni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioOpaca As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPrecalcolata As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSottoTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpessori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLivelloConoscenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelSceltaTipo As System.Windows.Forms.Panel
    Friend WithEvents RadioPDF As System.Windows.Forms.RadioButton
    Friend WithEvents RadioClipboard As System.Windows.Forms.RadioButton
    Friend WithEvents RadioImmagine As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOpaca As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelBottoni As System.Windows.Forms.Panel
    Friend WithEvents ButtonClipboard As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonImmagine As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonPDF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonPrecalcolata As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label4 As Label
End Class
