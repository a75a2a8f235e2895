<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCTI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCTI))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelUNITS = New System.Windows.Forms.Panel()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbSpessore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSpessore_StruCoibentate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStruttura_StruCoibentate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelR15 = New System.Windows.Forms.Panel()
        Me.cmbR15_Tipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbR15_Struttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbR15_Zona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbR15_Anno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.numR15_Spessore = New System.Windows.Forms.NumericUpDown()
        Me.PanelR15_2 = New System.Windows.Forms.Panel()
        Me.cmbR15_2_2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbR15_2_1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSR15_2 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblU = New System.Windows.Forms.Label()
        Me.cmbTipoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelUNITS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelR15.SuspendLayout()
        CType(Me.numR15_Spessore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelR15_2.SuspendLayout()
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
        'PanelUNITS
        '
        resources.ApplyResources(Me.PanelUNITS, "PanelUNITS")
        Me.PanelUNITS.Controls.Add(Me.cmbTipo)
        Me.PanelUNITS.Controls.Add(Me.Panel1)
        Me.PanelUNITS.Controls.Add(Me.Panel2)
        Me.PanelUNITS.Name = "PanelUNITS"
        '
        'cmbTipo
        '
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.DropDownWidth = 300
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.cmbSpessore)
        Me.Panel1.Controls.Add(Me.cmbStruttura)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Name = "Panel1"
        '
        'cmbSpessore
        '
        resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
        Me.cmbSpessore.DisplayMember = "Text"
        Me.cmbSpessore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessore.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore.FormattingEnabled = True
        Me.cmbSpessore.Name = "cmbSpessore"
        Me.cmbSpessore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbStruttura
        '
        resources.ApplyResources(Me.cmbStruttura, "cmbStruttura")
        Me.cmbStruttura.DisplayMember = "Text"
        Me.cmbStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura.FormattingEnabled = True
        Me.cmbStruttura.Name = "cmbStruttura"
        Me.cmbStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.cmbAnno)
        Me.Panel2.Controls.Add(Me.cmbZona)
        Me.Panel2.Controls.Add(Me.cmbSpessore_StruCoibentate)
        Me.Panel2.Controls.Add(Me.cmbStruttura_StruCoibentate)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Name = "Panel2"
        '
        'cmbAnno
        '
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbZona
        '
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.DisplayMember = "Text"
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        Me.cmbZona.Name = "cmbZona"
        Me.cmbZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbSpessore_StruCoibentate
        '
        resources.ApplyResources(Me.cmbSpessore_StruCoibentate, "cmbSpessore_StruCoibentate")
        Me.cmbSpessore_StruCoibentate.DisplayMember = "Text"
        Me.cmbSpessore_StruCoibentate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessore_StruCoibentate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessore_StruCoibentate.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore_StruCoibentate.FormattingEnabled = True
        Me.cmbSpessore_StruCoibentate.Name = "cmbSpessore_StruCoibentate"
        Me.cmbSpessore_StruCoibentate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbStruttura_StruCoibentate
        '
        resources.ApplyResources(Me.cmbStruttura_StruCoibentate, "cmbStruttura_StruCoibentate")
        Me.cmbStruttura_StruCoibentate.DisplayMember = "Text"
        Me.cmbStruttura_StruCoibentate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura_StruCoibentate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura_StruCoibentate.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura_StruCoibentate.FormattingEnabled = True
        Me.cmbStruttura_StruCoibentate.Name = "cmbStruttura_StruCoibentate"
        Me.cmbStruttura_StruCoibentate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'PanelR15
        '
        Me.PanelR15.Controls.Add(Me.cmbR15_Tipo)
        Me.PanelR15.Controls.Add(Me.cmbR15_Struttura)
        Me.PanelR15.Controls.Add(Me.cmbR15_Zona)
        Me.PanelR15.Controls.Add(Me.cmbR15_Anno)
        Me.PanelR15.Controls.Add(Me.Label14)
        Me.PanelR15.Controls.Add(Me.Label15)
        Me.PanelR15.Controls.Add(Me.numR15_Spessore)
        resources.ApplyResources(Me.PanelR15, "PanelR15")
        Me.PanelR15.Name = "PanelR15"
        '
        'cmbR15_Tipo
        '
        resources.ApplyResources(Me.cmbR15_Tipo, "cmbR15_Tipo")
        Me.cmbR15_Tipo.DisplayMember = "Text"
        Me.cmbR15_Tipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_Tipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_Tipo.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_Tipo.FormattingEnabled = True
        Me.cmbR15_Tipo.Name = "cmbR15_Tipo"
        Me.cmbR15_Tipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbR15_Struttura
        '
        resources.ApplyResources(Me.cmbR15_Struttura, "cmbR15_Struttura")
        Me.cmbR15_Struttura.DisplayMember = "Text"
        Me.cmbR15_Struttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_Struttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_Struttura.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_Struttura.FormattingEnabled = True
        Me.cmbR15_Struttura.Name = "cmbR15_Struttura"
        Me.cmbR15_Struttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbR15_Zona
        '
        resources.ApplyResources(Me.cmbR15_Zona, "cmbR15_Zona")
        Me.cmbR15_Zona.DisplayMember = "Text"
        Me.cmbR15_Zona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_Zona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_Zona.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_Zona.FormattingEnabled = True
        Me.cmbR15_Zona.Name = "cmbR15_Zona"
        Me.cmbR15_Zona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbR15_Anno
        '
        resources.ApplyResources(Me.cmbR15_Anno, "cmbR15_Anno")
        Me.cmbR15_Anno.DisplayMember = "Text"
        Me.cmbR15_Anno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_Anno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_Anno.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_Anno.FormattingEnabled = True
        Me.cmbR15_Anno.Name = "cmbR15_Anno"
        Me.cmbR15_Anno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'numR15_Spessore
        '
        Me.numR15_Spessore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.numR15_Spessore, "numR15_Spessore")
        Me.numR15_Spessore.Name = "numR15_Spessore"
        Me.numR15_Spessore.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'PanelR15_2
        '
        resources.ApplyResources(Me.PanelR15_2, "PanelR15_2")
        Me.PanelR15_2.Controls.Add(Me.cmbR15_2_2)
        Me.PanelR15_2.Controls.Add(Me.cmbR15_2_1)
        Me.PanelR15_2.Controls.Add(Me.Label12)
        Me.PanelR15_2.Controls.Add(Me.Label13)
        Me.PanelR15_2.Controls.Add(Me.Label16)
        Me.PanelR15_2.Controls.Add(Me.Label17)
        Me.PanelR15_2.Controls.Add(Me.txtSR15_2)
        Me.PanelR15_2.Controls.Add(Me.ListBox1)
        Me.PanelR15_2.Name = "PanelR15_2"
        '
        'cmbR15_2_2
        '
        resources.ApplyResources(Me.cmbR15_2_2, "cmbR15_2_2")
        Me.cmbR15_2_2.DisplayMember = "Text"
        Me.cmbR15_2_2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_2_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_2_2.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_2_2.FormattingEnabled = True
        Me.cmbR15_2_2.Name = "cmbR15_2_2"
        Me.cmbR15_2_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbR15_2_1
        '
        resources.ApplyResources(Me.cmbR15_2_1, "cmbR15_2_1")
        Me.cmbR15_2_1.DisplayMember = "Text"
        Me.cmbR15_2_1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbR15_2_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbR15_2_1.ForeColor = System.Drawing.Color.Black
        Me.cmbR15_2_1.FormattingEnabled = True
        Me.cmbR15_2_1.Name = "cmbR15_2_1"
        Me.cmbR15_2_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtSR15_2
        '
        resources.ApplyResources(Me.txtSR15_2, "txtSR15_2")
        Me.txtSR15_2.Name = "txtSR15_2"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.ForeColor = System.Drawing.Color.Black
        Me.lblU.Name = "lblU"
        '
        'cmbTipoCalcolo
        '
        resources.ApplyResources(Me.cmbTipoCalcolo, "cmbTipoCalcolo")
        Me.cmbTipoCalcolo.DisplayMember = "Text"
        Me.cmbTipoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCalcolo.FormattingEnabled = True
        Me.cmbTipoCalcolo.Name = "cmbTipoCalcolo"
        Me.cmbTipoCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'frmCTI
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.cmbTipoCalcolo)
        Me.Controls.Add(Me.lblU)
        Me.Controls.Add(Me.PanelR15_2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PanelR15)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PanelUNITS)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCTI"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelUNITS.ResumeLayout(False)
        Me.PanelUNITS.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelR15.ResumeLayout(False)
        Me.PanelR15.PerformLayout()
        CType(Me.numR15_Spessore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelR15_2.ResumeLayout(False)
        Me.PanelR15_2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PanelUNITS As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelR15 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numR15_Spessore As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanelR15_2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSR15_2 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpessore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpessore_StruCoibentate As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbStruttura_StruCoibentate As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAnno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbR15_2_2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbR15_2_1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents cmbR15_Anno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbR15_Zona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbR15_Struttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbR15_Tipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
