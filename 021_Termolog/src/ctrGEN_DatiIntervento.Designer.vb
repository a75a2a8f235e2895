<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_DatiIntervento
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_DatiIntervento))
        Me.ExpandablePanel_DatiIntervento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSostituito = New System.Windows.Forms.Panel()
        Me.txtPn = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCategoria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.PanelOggettointer = New System.Windows.Forms.Panel()
        Me.ChkOggetto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanel_DatiIntervento.SuspendLayout()
        Me.PanelSostituito.SuspendLayout()
        Me.PanelOggettointer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanel_DatiIntervento
        '
        resources.ApplyResources(Me.ExpandablePanel_DatiIntervento, "ExpandablePanel_DatiIntervento")
        Me.ExpandablePanel_DatiIntervento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_DatiIntervento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanel_DatiIntervento.Controls.Add(Me.PanelSostituito)
        Me.ExpandablePanel_DatiIntervento.Controls.Add(Me.PanelOggettointer)
        Me.ExpandablePanel_DatiIntervento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_DatiIntervento.Name = "ExpandablePanel_DatiIntervento"
        Me.ExpandablePanel_DatiIntervento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiIntervento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiIntervento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_DatiIntervento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_DatiIntervento.Style.GradientAngle = 90
        Me.ExpandablePanel_DatiIntervento.TitleHeight = 34
        Me.ExpandablePanel_DatiIntervento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiIntervento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiIntervento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.DashedLine
        Me.ExpandablePanel_DatiIntervento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_DatiIntervento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedText
        Me.ExpandablePanel_DatiIntervento.TitleStyle.GradientAngle = 90
        '
        'PanelSostituito
        '
        resources.ApplyResources(Me.PanelSostituito, "PanelSostituito")
        Me.PanelSostituito.BackColor = System.Drawing.Color.White
        Me.PanelSostituito.Controls.Add(Me.txtPn)
        Me.PanelSostituito.Controls.Add(Me.txtCategoria)
        Me.PanelSostituito.Controls.Add(Me.Label191)
        Me.PanelSostituito.Controls.Add(Me.Label192)
        Me.PanelSostituito.Name = "PanelSostituito"
        '
        'txtPn
        '
        Me.txtPn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPn, "txtPn")
        Me.txtPn.Name = "txtPn"
        Me.txtPn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtPn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtPn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Misura
        Me.txtPn.ValoreMaxValidazione = 0.0R
        Me.txtPn.ValoreMinValidazione = 0.0R
        '
        'txtCategoria
        '
        Me.txtCategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCategoria.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCategoria, "txtCategoria")
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label191
        '
        resources.ApplyResources(Me.Label191, "Label191")
        Me.Label191.BackColor = System.Drawing.Color.White
        Me.Label191.Name = "Label191"
        '
        'Label192
        '
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.BackColor = System.Drawing.Color.White
        Me.Label192.Name = "Label192"
        '
        'PanelOggettointer
        '
        resources.ApplyResources(Me.PanelOggettointer, "PanelOggettointer")
        Me.PanelOggettointer.BackColor = System.Drawing.Color.White
        Me.PanelOggettointer.Controls.Add(Me.ChkOggetto)
        Me.PanelOggettointer.Name = "PanelOggettointer"
        '
        'ChkOggetto
        '
        resources.ApplyResources(Me.ChkOggetto, "ChkOggetto")
        Me.ChkOggetto.BackColor = System.Drawing.Color.White
        Me.ChkOggetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkOggetto.Name = "ChkOggetto"
        Me.ChkOggetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'ctrGEN_DatiIntervento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_DatiIntervento)
        Me.Name = "ctrGEN_DatiIntervento"
        Me.ExpandablePanel_DatiIntervento.ResumeLayout(False)
        Me.ExpandablePanel_DatiIntervento.PerformLayout()
        Me.PanelSostituito.ResumeLayout(False)
        Me.PanelSostituito.PerformLayout()
        Me.PanelOggettointer.ResumeLayout(False)
        Me.PanelOggettointer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ExpandablePanel_DatiIntervento As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelSostituito As Panel
    Public WithEvents txtPn As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtCategoria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label191 As Label
    Public WithEvents Label192 As Label
    Friend WithEvents PanelOggettointer As Panel
    Public WithEvents ChkOggetto As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
