<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Combustibili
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Combustibili))
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTassoCosto = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbCategoria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbUMPotereCalorificoInf = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUMPotereCalorificoSup = New System.Windows.Forms.Label()
        Me.txtPotereCalorificoSup = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPotereCalorificoInf = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblUmCosto = New System.Windows.Forms.Label()
        Me.lblUmCO2 = New System.Windows.Forms.Label()
        Me.chkPompaCalore_Assorbimento = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkEnergiaElettrica = New System.Windows.Forms.CheckBox()
        Me.lblUMMH20_st = New System.Windows.Forms.Label()
        Me.txtMH20_st = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtVair_st = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtVfl_st_dry = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkTeleriscaldamento = New System.Windows.Forms.CheckBox()
        Me.chkCogenerazione = New System.Windows.Forms.CheckBox()
        Me.chkPompaCalore_Compressione = New System.Windows.Forms.CheckBox()
        Me.chkGeneratoreBiomassa = New System.Windows.Forms.CheckBox()
        Me.chkGeneratoreGas_CombustibileFossile = New System.Windows.Forms.CheckBox()
        Me.txtCO2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCosto = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRegistra = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtTassoCosto
        '
        resources.ApplyResources(Me.txtTassoCosto, "txtTassoCosto")
        Me.txtTassoCosto.Name = "txtTassoCosto"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'cmbCategoria
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbCategoria, 2)
        Me.cmbCategoria.DisplayMember = "Text"
        Me.cmbCategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategoria.ForeColor = System.Drawing.Color.Black
        Me.cmbCategoria.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCategoria, "cmbCategoria")
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbUMPotereCalorificoInf
        '
        resources.ApplyResources(Me.cmbUMPotereCalorificoInf, "cmbUMPotereCalorificoInf")
        Me.cmbUMPotereCalorificoInf.DisplayMember = "Text"
        Me.cmbUMPotereCalorificoInf.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUMPotereCalorificoInf.ForeColor = System.Drawing.Color.Black
        Me.cmbUMPotereCalorificoInf.FormattingEnabled = True
        Me.cmbUMPotereCalorificoInf.Name = "cmbUMPotereCalorificoInf"
        Me.cmbUMPotereCalorificoInf.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblUMPotereCalorificoSup
        '
        resources.ApplyResources(Me.lblUMPotereCalorificoSup, "lblUMPotereCalorificoSup")
        Me.lblUMPotereCalorificoSup.Name = "lblUMPotereCalorificoSup"
        '
        'txtPotereCalorificoSup
        '
        resources.ApplyResources(Me.txtPotereCalorificoSup, "txtPotereCalorificoSup")
        Me.txtPotereCalorificoSup.Name = "txtPotereCalorificoSup"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtPotereCalorificoInf
        '
        resources.ApplyResources(Me.txtPotereCalorificoInf, "txtPotereCalorificoInf")
        Me.txtPotereCalorificoInf.Name = "txtPotereCalorificoInf"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'lblUmCosto
        '
        resources.ApplyResources(Me.lblUmCosto, "lblUmCosto")
        Me.lblUmCosto.Name = "lblUmCosto"
        '
        'lblUmCO2
        '
        resources.ApplyResources(Me.lblUmCO2, "lblUmCO2")
        Me.lblUmCO2.Name = "lblUmCO2"
        '
        'chkPompaCalore_Assorbimento
        '
        resources.ApplyResources(Me.chkPompaCalore_Assorbimento, "chkPompaCalore_Assorbimento")
        Me.chkPompaCalore_Assorbimento.Name = "chkPompaCalore_Assorbimento"
        Me.chkPompaCalore_Assorbimento.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label24, 2)
        Me.Label24.Name = "Label24"
        '
        'chkEnergiaElettrica
        '
        resources.ApplyResources(Me.chkEnergiaElettrica, "chkEnergiaElettrica")
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkEnergiaElettrica, 2)
        Me.chkEnergiaElettrica.Name = "chkEnergiaElettrica"
        Me.chkEnergiaElettrica.UseVisualStyleBackColor = True
        '
        'lblUMMH20_st
        '
        resources.ApplyResources(Me.lblUMMH20_st, "lblUMMH20_st")
        Me.lblUMMH20_st.Name = "lblUMMH20_st"
        '
        'txtMH20_st
        '
        resources.ApplyResources(Me.txtMH20_st, "txtMH20_st")
        Me.txtMH20_st.Name = "txtMH20_st"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtVair_st
        '
        resources.ApplyResources(Me.txtVair_st, "txtVair_st")
        Me.txtVair_st.Name = "txtVair_st"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtVfl_st_dry
        '
        resources.ApplyResources(Me.txtVfl_st_dry, "txtVfl_st_dry")
        Me.txtVfl_st_dry.Name = "txtVfl_st_dry"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label23, 2)
        Me.Label23.Name = "Label23"
        '
        'chkTeleriscaldamento
        '
        resources.ApplyResources(Me.chkTeleriscaldamento, "chkTeleriscaldamento")
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkTeleriscaldamento, 2)
        Me.chkTeleriscaldamento.Name = "chkTeleriscaldamento"
        Me.chkTeleriscaldamento.UseVisualStyleBackColor = True
        '
        'chkCogenerazione
        '
        resources.ApplyResources(Me.chkCogenerazione, "chkCogenerazione")
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkCogenerazione, 2)
        Me.chkCogenerazione.Name = "chkCogenerazione"
        Me.chkCogenerazione.UseVisualStyleBackColor = True
        '
        'chkPompaCalore_Compressione
        '
        resources.ApplyResources(Me.chkPompaCalore_Compressione, "chkPompaCalore_Compressione")
        Me.chkPompaCalore_Compressione.Name = "chkPompaCalore_Compressione"
        Me.chkPompaCalore_Compressione.UseVisualStyleBackColor = True
        '
        'chkGeneratoreBiomassa
        '
        resources.ApplyResources(Me.chkGeneratoreBiomassa, "chkGeneratoreBiomassa")
        Me.chkGeneratoreBiomassa.Name = "chkGeneratoreBiomassa"
        Me.chkGeneratoreBiomassa.UseVisualStyleBackColor = True
        '
        'chkGeneratoreGas_CombustibileFossile
        '
        resources.ApplyResources(Me.chkGeneratoreGas_CombustibileFossile, "chkGeneratoreGas_CombustibileFossile")
        Me.chkGeneratoreGas_CombustibileFossile.Name = "chkGeneratoreGas_CombustibileFossile"
        Me.chkGeneratoreGas_CombustibileFossile.UseVisualStyleBackColor = True
        '
        'txtCO2
        '
        resources.ApplyResources(Me.txtCO2, "txtCO2")
        Me.txtCO2.Name = "txtCO2"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'txtCosto
        '
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtNome.AutoCompleteCustomSource"), resources.GetString("txtNome.AutoCompleteCustomSource1"), resources.GetString("txtNome.AutoCompleteCustomSource2"), resources.GetString("txtNome.AutoCompleteCustomSource3"), resources.GetString("txtNome.AutoCompleteCustomSource4"), resources.GetString("txtNome.AutoCompleteCustomSource5"), resources.GetString("txtNome.AutoCompleteCustomSource6"), resources.GetString("txtNome.AutoCompleteCustomSource7"), resources.GetString("txtNome.AutoCompleteCustomSource8")})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnRegistra, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAnnulla, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnRegistra
        '
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackColor = System.Drawing.Color.White
        Me.btnRegistra.Name = "btnRegistra"
        Me.btnRegistra.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.BackColor = System.Drawing.Color.White
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.txtNote, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUMMH20_st, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUMPotereCalorificoSup, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbUMPotereCalorificoInf, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMH20_st, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTassoCosto, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPotereCalorificoSup, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUmCosto, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblUmCO2, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGeneratoreGas_CombustibileFossile, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPotereCalorificoInf, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCogenerazione, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCosto, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCO2, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGeneratoreBiomassa, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPompaCalore_Assorbimento, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkTeleriscaldamento, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPompaCalore_Compressione, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkEnergiaElettrica, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.txtVfl_st_dry, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.txtVair_st, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCategoria, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNome, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        '
        '
        '
        Me.txtNote.AutoSelectAll = True
        Me.txtNote.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNote.ButtonCustom.Symbol = "57697"
        Me.txtNote.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNote.ButtonCustom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtNote, 3)
        Me.txtNote.DisabledBackColor = System.Drawing.Color.White
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        Me.txtNote.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'frm_Combustibili
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label21)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Combustibili"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkTeleriscaldamento As System.Windows.Forms.CheckBox
    Friend WithEvents chkCogenerazione As System.Windows.Forms.CheckBox
    Friend WithEvents chkPompaCalore_Compressione As System.Windows.Forms.CheckBox
    Friend WithEvents chkGeneratoreBiomassa As System.Windows.Forms.CheckBox
    Friend WithEvents chkGeneratoreGas_CombustibileFossile As System.Windows.Forms.CheckBox
    Friend WithEvents txtCO2 As System.Windows.Forms.TextBox
    Friend WithEvents txtVfl_st_dry As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVair_st As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMH20_st As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPotereCalorificoSup As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPotereCalorificoInf As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblUMPotereCalorificoSup As System.Windows.Forms.Label
    Friend WithEvents chkEnergiaElettrica As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkPompaCalore_Assorbimento As System.Windows.Forms.CheckBox
    Friend WithEvents lblUmCO2 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents lblUmCosto As System.Windows.Forms.Label
    Friend WithEvents lblUMMH20_st As System.Windows.Forms.Label
    Friend WithEvents cmbCategoria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbUMPotereCalorificoInf As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTassoCosto As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
End Class
