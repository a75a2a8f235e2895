<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditGas
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditGas))
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageScheda = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCalSup = New RensaTra.Controlli.LogicalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCalInf = New RensaTra.Controlli.LogicalTextBox()
        Me.txtDensita = New RensaTra.Controlli.LogicalTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtViscosita = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMassa = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtWobbeInf = New RensaTra.Controlli.LogicalTextBox()
        Me.txtWobbeSup = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpFamiglia = New System.Windows.Forms.GroupBox()
        Me.radioN = New System.Windows.Forms.RadioButton()
        Me.radio3 = New System.Windows.Forms.RadioButton()
        Me.radio2 = New System.Windows.Forms.RadioButton()
        Me.radio1 = New System.Windows.Forms.RadioButton()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPageScheda.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpFamiglia.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.AdjustTopGap = 2
        Me.TabControl.BeforeTouchSize = New System.Drawing.Size(361, 417)
        Me.TabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl.Controls.Add(Me.TabPageScheda)
        Me.TabControl.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControl.Name = "TabControl"
        Me.TabControl.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'TabPageScheda
        '
        Me.TabPageScheda.Controls.Add(Me.grpDati)
        Me.TabPageScheda.Controls.Add(Me.grpFamiglia)
        Me.TabPageScheda.Controls.Add(Me.txtNome)
        Me.TabPageScheda.Controls.Add(Me.Label2)
        Me.TabPageScheda.Image = Nothing
        Me.TabPageScheda.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageScheda, "TabPageScheda")
        Me.TabPageScheda.Name = "TabPageScheda"
        Me.TabPageScheda.ShowCloseButton = False
        Me.TabPageScheda.ThemesEnabled = False
        '
        'grpDati
        '
        Me.grpDati.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.grpDati, "grpDati")
        Me.grpDati.Name = "grpDati"
        Me.grpDati.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCalSup, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCalInf, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDensita, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtViscosita, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMassa, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtWobbeInf, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtWobbeSup, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtCalSup
        '
        Me.txtCalSup.AutoValidazione = True
        Me.txtCalSup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCalSup.IsRequired = True
        resources.ApplyResources(Me.txtCalSup, "txtCalSup")
        Me.txtCalSup.Name = "txtCalSup"
        Me.txtCalSup.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCalSup.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtCalSup.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtCalSup.ValoreMaxValidazione = 999999.99R
        Me.txtCalSup.ValoreMinValidazione = 0R
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtCalInf
        '
        Me.txtCalInf.AutoValidazione = True
        Me.txtCalInf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCalInf.IsRequired = True
        resources.ApplyResources(Me.txtCalInf, "txtCalInf")
        Me.txtCalInf.Name = "txtCalInf"
        Me.txtCalInf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCalInf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtCalInf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtCalInf.ValoreMaxValidazione = 999999.99R
        Me.txtCalInf.ValoreMinValidazione = 0R
        '
        'txtDensita
        '
        Me.txtDensita.AutoValidazione = True
        Me.txtDensita.IsRequired = True
        resources.ApplyResources(Me.txtDensita, "txtDensita")
        Me.txtDensita.Name = "txtDensita"
        Me.txtDensita.NumeroDecimali = 3
        Me.txtDensita.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtDensita.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtDensita.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtDensita.ValoreMaxValidazione = 99.999R
        Me.txtDensita.ValoreMinValidazione = 0R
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
        'txtViscosita
        '
        Me.txtViscosita.AutoValidazione = True
        Me.txtViscosita.IsRequired = True
        resources.ApplyResources(Me.txtViscosita, "txtViscosita")
        Me.txtViscosita.Name = "txtViscosita"
        Me.txtViscosita.NumeroDecimali = 3
        Me.txtViscosita.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtViscosita.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtViscosita.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtViscosita.ValoreMaxValidazione = 999.999R
        Me.txtViscosita.ValoreMinValidazione = 0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtMassa
        '
        Me.txtMassa.AutoValidazione = True
        Me.txtMassa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMassa.IsRequired = True
        resources.ApplyResources(Me.txtMassa, "txtMassa")
        Me.txtMassa.Name = "txtMassa"
        Me.txtMassa.NumeroDecimali = 4
        Me.txtMassa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtMassa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtMassa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtMassa.ValoreMaxValidazione = 99.999R
        Me.txtMassa.ValoreMinValidazione = 0R
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtWobbeInf
        '
        Me.txtWobbeInf.AutoValidazione = True
        Me.txtWobbeInf.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtWobbeInf.IsReadonly = True
        resources.ApplyResources(Me.txtWobbeInf, "txtWobbeInf")
        Me.txtWobbeInf.Name = "txtWobbeInf"
        Me.txtWobbeInf.ReadOnly = True
        Me.txtWobbeInf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtWobbeInf.TabStop = False
        Me.txtWobbeInf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtWobbeInf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtWobbeInf.ValoreMaxValidazione = 99.99R
        Me.txtWobbeInf.ValoreMinValidazione = 0R
        '
        'txtWobbeSup
        '
        Me.txtWobbeSup.AutoValidazione = True
        Me.txtWobbeSup.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtWobbeSup.IsReadonly = True
        resources.ApplyResources(Me.txtWobbeSup, "txtWobbeSup")
        Me.txtWobbeSup.Name = "txtWobbeSup"
        Me.txtWobbeSup.ReadOnly = True
        Me.txtWobbeSup.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtWobbeSup.TabStop = False
        Me.txtWobbeSup.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtWobbeSup.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtWobbeSup.ValoreMaxValidazione = 99.99R
        Me.txtWobbeSup.ValoreMinValidazione = 0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'grpFamiglia
        '
        Me.grpFamiglia.Controls.Add(Me.radioN)
        Me.grpFamiglia.Controls.Add(Me.radio3)
        Me.grpFamiglia.Controls.Add(Me.radio2)
        Me.grpFamiglia.Controls.Add(Me.radio1)
        resources.ApplyResources(Me.grpFamiglia, "grpFamiglia")
        Me.grpFamiglia.Name = "grpFamiglia"
        Me.grpFamiglia.TabStop = False
        '
        'radioN
        '
        resources.ApplyResources(Me.radioN, "radioN")
        Me.radioN.Name = "radioN"
        Me.radioN.TabStop = True
        Me.radioN.UseVisualStyleBackColor = True
        '
        'radio3
        '
        resources.ApplyResources(Me.radio3, "radio3")
        Me.radio3.Name = "radio3"
        Me.radio3.TabStop = True
        Me.radio3.UseVisualStyleBackColor = True
        '
        'radio2
        '
        resources.ApplyResources(Me.radio2, "radio2")
        Me.radio2.Name = "radio2"
        Me.radio2.TabStop = True
        Me.radio2.UseVisualStyleBackColor = True
        '
        'radio1
        '
        resources.ApplyResources(Me.radio1, "radio1")
        Me.radio1.Name = "radio1"
        Me.radio1.TabStop = True
        Me.radio1.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        Me.txtNome.AutoValidazione = True
        Me.txtNome.IsRequired = True
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Freeform
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'UcEditGas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Name = "UcEditGas"
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPageScheda.ResumeLayout(False)
        Me.TabPageScheda.PerformLayout()
        Me.grpDati.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpFamiglia.ResumeLayout(False)
        Me.grpFamiglia.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageScheda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents grpDati As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCalSup As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCalInf As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDensita As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtViscosita As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMassa As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grpFamiglia As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents radioN As System.Windows.Forms.RadioButton
    Friend WithEvents radio3 As System.Windows.Forms.RadioButton
    Friend WithEvents radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtWobbeInf As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtWobbeSup As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
