Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCondominio
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCondominio))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCondominio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCF = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.btnArchivioAnagrafico1 = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnArchivioAnagrafico2 = New DevComponents.DotNetBar.ButtonX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LookupComune = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.txtImportazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.CtrImage1 = New TERMOLOG.Contabilizzazione.ctrImage()
        Me.CtrResponsabileImpianti = New TERMOLOG.Contabilizzazione.ctrPersona()
        Me.CtrAmministratore = New TERMOLOG.Contabilizzazione.ctrPersona()
        Me.PanelCondominio = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PanelAmministratore = New System.Windows.Forms.Panel()
        Me.PanelResponsabile = New System.Windows.Forms.Panel()
        Me.PanelNormativa = New System.Windows.Forms.Panel()
        Me.cmbNormativa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.PanelCondominio.SuspendLayout()
        Me.PanelAmministratore.SuspendLayout()
        Me.PanelResponsabile.SuspendLayout()
        Me.PanelNormativa.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtCondominio
        '
        Me.txtCondominio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCondominio.Border.Class = "TextBoxBorder"
        Me.txtCondominio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCondominio.ButtonCustom.Symbol = ""
        Me.txtCondominio.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtCondominio.ButtonCustom.Visible = True
        Me.txtCondominio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCondominio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCondominio, "txtCondominio")
        Me.txtCondominio.Name = "txtCondominio"
        Me.txtCondominio.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCondominio, resources.GetString("txtCondominio.ToolTip"))
        Me.txtCondominio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = ""
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtCAP
        '
        Me.txtCAP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCAP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCAP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.ButtonCustom.Symbol = ""
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCAP, resources.GetString("txtCAP.ToolTip"))
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtCF
        '
        Me.txtCF.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCF.Border.Class = "TextBoxBorder"
        Me.txtCF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCF.ButtonCustom.Symbol = ""
        Me.txtCF.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtCF.ButtonCustom.Visible = True
        Me.txtCF.DisabledBackColor = System.Drawing.Color.White
        Me.txtCF.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCF, "txtCF")
        Me.txtCF.Name = "txtCF"
        Me.txtCF.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCF, resources.GetString("txtCF.ToolTip"))
        Me.txtCF.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        'txtProv
        '
        Me.txtProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProv.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.ButtonCustom.Symbol = ""
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtProv, resources.GetString("txtProv.ToolTip"))
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX1.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.ForeColor = System.Drawing.Color.Gray
        Me.LabelX1.Name = "LabelX1"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX2.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX2.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.ForeColor = System.Drawing.Color.Gray
        Me.LabelX2.Name = "LabelX2"
        Me.ToolTip1.SetToolTip(Me.LabelX2, resources.GetString("LabelX2.ToolTip"))
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX3.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX3.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.ForeColor = System.Drawing.Color.Gray
        Me.LabelX3.Name = "LabelX3"
        Me.ToolTip1.SetToolTip(Me.LabelX3, resources.GetString("LabelX3.ToolTip"))
        '
        'btnArchivioAnagrafico1
        '
        Me.btnArchivioAnagrafico1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioAnagrafico1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioAnagrafico1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnArchivioAnagrafico1.Image = Global.TERMOLOG.My.Resources.Resources.search_glyph
        resources.ApplyResources(Me.btnArchivioAnagrafico1, "btnArchivioAnagrafico1")
        Me.btnArchivioAnagrafico1.Name = "btnArchivioAnagrafico1"
        Me.btnArchivioAnagrafico1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnArchivioAnagrafico1, resources.GetString("btnArchivioAnagrafico1.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'btnArchivioAnagrafico2
        '
        Me.btnArchivioAnagrafico2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioAnagrafico2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioAnagrafico2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnArchivioAnagrafico2.Image = Global.TERMOLOG.My.Resources.Resources.search_glyph
        resources.ApplyResources(Me.btnArchivioAnagrafico2, "btnArchivioAnagrafico2")
        Me.btnArchivioAnagrafico2.Name = "btnArchivioAnagrafico2"
        Me.btnArchivioAnagrafico2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnArchivioAnagrafico2, resources.GetString("btnArchivioAnagrafico2.ToolTip"))
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.ButtonCustom.Symbol = ""
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LookupComune
        '
        Me.LookupComune.AbilitaAggiunta = False
        Me.LookupComune.AbilitaModifica = False
        Me.LookupComune.AutoValidazione = True
        Me.LookupComune.BackColor = System.Drawing.Color.White
        Me.LookupComune.CampoID = "IDComune"
        Me.LookupComune.CampoRicerca = "Comune"
        resources.ApplyResources(Me.LookupComune, "LookupComune")
        Me.LookupComune.ID = -1
        Me.LookupComune.Name = "LookupComune"
        Me.LookupComune.TextRicerca = Nothing
        Me.ToolTip1.SetToolTip(Me.LookupComune, resources.GetString("LookupComune.ToolTip"))
        '
        'txtImportazione
        '
        Me.txtImportazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtImportazione.Border.Class = "TextBoxBorder"
        Me.txtImportazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtImportazione.ButtonCustom.Symbol = ""
        Me.txtImportazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtImportazione.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtImportazione, "txtImportazione")
        Me.txtImportazione.Name = "txtImportazione"
        Me.txtImportazione.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtImportazione, resources.GetString("txtImportazione.ToolTip"))
        Me.txtImportazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'CtrImage1
        '
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.ImmagineBase64 = Nothing
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'CtrResponsabileImpianti
        '
        Me.CtrResponsabileImpianti.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrResponsabileImpianti, "CtrResponsabileImpianti")
        Me.CtrResponsabileImpianti.Name = "CtrResponsabileImpianti"
        Me.CtrResponsabileImpianti.Persona = Nothing
        Me.CtrResponsabileImpianti.View = TERMOLOG.Contabilizzazione.ctrPersona.E_VIEW.DETAILS
        '
        'CtrAmministratore
        '
        Me.CtrAmministratore.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrAmministratore, "CtrAmministratore")
        Me.CtrAmministratore.Name = "CtrAmministratore"
        Me.CtrAmministratore.Persona = Nothing
        Me.CtrAmministratore.View = TERMOLOG.Contabilizzazione.ctrPersona.E_VIEW.DETAILS
        '
        'PanelCondominio
        '
        resources.ApplyResources(Me.PanelCondominio, "PanelCondominio")
        Me.PanelCondominio.Controls.Add(Me.txtImportazione)
        Me.PanelCondominio.Controls.Add(Me.Label10)
        Me.PanelCondominio.Controls.Add(Me.LookupComune)
        Me.PanelCondominio.Controls.Add(Me.LabelX1)
        Me.PanelCondominio.Controls.Add(Me.Label1)
        Me.PanelCondominio.Controls.Add(Me.txtDescrizione)
        Me.PanelCondominio.Controls.Add(Me.Label2)
        Me.PanelCondominio.Controls.Add(Me.LinkLabel1)
        Me.PanelCondominio.Controls.Add(Me.Label3)
        Me.PanelCondominio.Controls.Add(Me.txtCondominio)
        Me.PanelCondominio.Controls.Add(Me.CtrImage1)
        Me.PanelCondominio.Controls.Add(Me.txtCF)
        Me.PanelCondominio.Controls.Add(Me.txtIndirizzo)
        Me.PanelCondominio.Controls.Add(Me.txtCAP)
        Me.PanelCondominio.Controls.Add(Me.txtProv)
        Me.PanelCondominio.Name = "PanelCondominio"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'PanelAmministratore
        '
        resources.ApplyResources(Me.PanelAmministratore, "PanelAmministratore")
        Me.PanelAmministratore.Controls.Add(Me.LabelX2)
        Me.PanelAmministratore.Controls.Add(Me.CtrAmministratore)
        Me.PanelAmministratore.Controls.Add(Me.Label6)
        Me.PanelAmministratore.Controls.Add(Me.btnArchivioAnagrafico2)
        Me.PanelAmministratore.Controls.Add(Me.Label5)
        Me.PanelAmministratore.Controls.Add(Me.Label4)
        Me.PanelAmministratore.Name = "PanelAmministratore"
        '
        'PanelResponsabile
        '
        resources.ApplyResources(Me.PanelResponsabile, "PanelResponsabile")
        Me.PanelResponsabile.Controls.Add(Me.LabelX3)
        Me.PanelResponsabile.Controls.Add(Me.CtrResponsabileImpianti)
        Me.PanelResponsabile.Controls.Add(Me.Label9)
        Me.PanelResponsabile.Controls.Add(Me.Label8)
        Me.PanelResponsabile.Controls.Add(Me.btnArchivioAnagrafico1)
        Me.PanelResponsabile.Controls.Add(Me.Label7)
        Me.PanelResponsabile.Name = "PanelResponsabile"
        '
        'PanelNormativa
        '
        resources.ApplyResources(Me.PanelNormativa, "PanelNormativa")
        Me.PanelNormativa.Controls.Add(Me.cmbNormativa)
        Me.PanelNormativa.Name = "PanelNormativa"
        '
        'cmbNormativa
        '
        Me.cmbNormativa.DisplayMember = "Text"
        Me.cmbNormativa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNormativa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormativa.ForeColor = System.Drawing.Color.Black
        Me.cmbNormativa.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNormativa, "cmbNormativa")
        Me.cmbNormativa.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbNormativa.Name = "cmbNormativa"
        Me.cmbNormativa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ctrCondominio
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelResponsabile)
        Me.Controls.Add(Me.PanelAmministratore)
        Me.Controls.Add(Me.PanelCondominio)
        Me.Controls.Add(Me.PanelNormativa)
        Me.Name = "ctrCondominio"
        Me.PanelCondominio.ResumeLayout(False)
        Me.PanelCondominio.PerformLayout()
        Me.PanelAmministratore.ResumeLayout(False)
        Me.PanelAmministratore.PerformLayout()
        Me.PanelResponsabile.ResumeLayout(False)
        Me.PanelResponsabile.PerformLayout()
        Me.PanelNormativa.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCondominio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrAmministratore As TERMOLOG.Contabilizzazione.ctrPersona
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents CtrImage1 As TERMOLOG.Contabilizzazione.ctrImage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtrResponsabileImpianti As TERMOLOG.Contabilizzazione.ctrPersona
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnArchivioAnagrafico1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnArchivioAnagrafico2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelCondominio As System.Windows.Forms.Panel
    Friend WithEvents PanelAmministratore As System.Windows.Forms.Panel
    Friend WithEvents PanelResponsabile As System.Windows.Forms.Panel
    Friend WithEvents LookupComune As TERMOLOG.Archivi.Lookup.LookupComune
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PanelNormativa As System.Windows.Forms.Panel
    Friend WithEvents cmbNormativa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents txtImportazione As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
