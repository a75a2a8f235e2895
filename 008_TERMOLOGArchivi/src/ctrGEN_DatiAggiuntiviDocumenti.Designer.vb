<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_DatiAggiuntiviDocumenti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_DatiAggiuntiviDocumenti))
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.txtMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.txtPeso = New RensaTra.Controlli.LogicalTextBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_DatiAggiuntiviDocumenti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPDC = New System.Windows.Forms.Panel()
        Me.cmbLatoEst = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelBiomassaCaldaia = New System.Windows.Forms.Panel()
        Me.cmbEmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.SuspendLayout()
        Me.PanelPDC.SuspendLayout()
        Me.PanelBiomassaCaldaia.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'Label193
        '
        resources.ApplyResources(Me.Label193, "Label193")
        Me.Label193.BackColor = System.Drawing.Color.Transparent
        Me.Label193.Name = "Label193"
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Name = "Label126"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'txtMateriale
        '
        Me.txtMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMateriale.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMateriale, "txtMateriale")
        Me.txtMateriale.Name = "txtMateriale"
        Me.txtMateriale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label191
        '
        resources.ApplyResources(Me.Label191, "Label191")
        Me.Label191.BackColor = System.Drawing.Color.Transparent
        Me.Label191.Name = "Label191"
        '
        'txtPeso
        '
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SoloPositivo
        Me.txtPeso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Decimale
        Me.txtPeso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.txtPeso.ValoreMaxValidazione = 0.0R
        Me.txtPeso.ValoreMinValidazione = 0.0R
        '
        'Label192
        '
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.BackColor = System.Drawing.Color.Transparent
        Me.Label192.Name = "Label192"
        '
        'ExpandablePanel_DatiAggiuntiviDocumenti
        '
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelPDC)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelBiomassaCaldaia)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.Panel1)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_DatiAggiuntiviDocumenti, "ExpandablePanel_DatiAggiuntiviDocumenti")
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Name = "ExpandablePanel_DatiAggiuntiviDocumenti"
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.GradientAngle = 90
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.GradientAngle = 90
        '
        'PanelPDC
        '
        Me.PanelPDC.BackColor = System.Drawing.Color.Transparent
        Me.PanelPDC.Controls.Add(Me.cmbLatoEst)
        Me.PanelPDC.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.PanelPDC, "PanelPDC")
        Me.PanelPDC.Name = "PanelPDC"
        '
        'cmbLatoEst
        '
        Me.cmbLatoEst.DisplayMember = "Text"
        Me.cmbLatoEst.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLatoEst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLatoEst.ForeColor = System.Drawing.Color.Black
        Me.cmbLatoEst.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLatoEst, "cmbLatoEst")
        Me.cmbLatoEst.Name = "cmbLatoEst"
        Me.cmbLatoEst.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'PanelBiomassaCaldaia
        '
        Me.PanelBiomassaCaldaia.BackColor = System.Drawing.Color.Transparent
        Me.PanelBiomassaCaldaia.Controls.Add(Me.cmbEmissione)
        Me.PanelBiomassaCaldaia.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.PanelBiomassaCaldaia, "PanelBiomassaCaldaia")
        Me.PanelBiomassaCaldaia.Name = "PanelBiomassaCaldaia"
        '
        'cmbEmissione
        '
        Me.cmbEmissione.DisplayMember = "Text"
        Me.cmbEmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbEmissione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbEmissione, "cmbEmissione")
        Me.cmbEmissione.Name = "cmbEmissione"
        Me.cmbEmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtPeso)
        Me.Panel1.Controls.Add(Me.txtMateriale)
        Me.Panel1.Controls.Add(Me.Label191)
        Me.Panel1.Controls.Add(Me.txtModello)
        Me.Panel1.Controls.Add(Me.Label192)
        Me.Panel1.Controls.Add(Me.Label126)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtMarca)
        Me.Panel1.Controls.Add(Me.Label193)
        Me.Panel1.Controls.Add(Me.txtDescrizione)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'ctrGEN_DatiAggiuntiviDocumenti
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_DatiAggiuntiviDocumenti)
        Me.Name = "ctrGEN_DatiAggiuntiviDocumenti"
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.ResumeLayout(False)
        Me.PanelPDC.ResumeLayout(False)
        Me.PanelPDC.PerformLayout()
        Me.PanelBiomassaCaldaia.ResumeLayout(False)
        Me.PanelBiomassaCaldaia.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents txtDescrizione As TextBox
    Public WithEvents Label193 As Label
    Public WithEvents Label126 As Label
    Public WithEvents txtMarca As TextBox
    Public WithEvents txtModello As TextBox
    Public WithEvents txtMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label191 As Label
    Public WithEvents txtPeso As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label192 As Label
    Public WithEvents ToolTip1 As ToolTip
    Public WithEvents ExpandablePanel_DatiAggiuntiviDocumenti As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents Label3 As Label
    Friend WithEvents PanelBiomassaCaldaia As Panel
    Friend WithEvents Label4 As Label
    Public WithEvents cmbLatoEst As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelPDC As Panel
    Public WithEvents cmbEmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
End Class
