Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtSpese_Contab = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSpese_Conduzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gridContCent = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.txtSpese_Au = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dataInizio = New System.Windows.Forms.DateTimePicker()
        Me.dataFine = New System.Windows.Forms.DateTimePicker()
        Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelGenerali = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ExpandablePanelSpese = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSpese = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelCent = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ExpandablePanelRipartizione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelServiziBottom = New System.Windows.Forms.Panel()
        Me.PanelRipartizioneBottom = New System.Windows.Forms.Panel()
        Me.cmbRipartizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPrelievi = New RensaTra.Controlli.LogicalTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.cmbComeRipartisco = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ExpandablePanelCondominio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.gridContCent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDati.SuspendLayout()
        Me.PanelGenerali.SuspendLayout()
        Me.ExpandablePanelSpese.SuspendLayout()
        Me.PanelSpese.SuspendLayout()
        Me.PanelCent.SuspendLayout()
        Me.ExpandablePanelRipartizione.SuspendLayout()
        Me.PanelRipartizioneBottom.SuspendLayout()
        Me.PanelRipartizione.SuspendLayout()
        Me.ExpandablePanelCondominio.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'txtSpese_Contab
        '
        resources.ApplyResources(Me.txtSpese_Contab, "txtSpese_Contab")
        Me.txtSpese_Contab.Name = "txtSpese_Contab"
        Me.txtSpese_Contab.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtSpese_Contab.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtSpese_Contab.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSpese_Contab.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Contab.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'txtSpese_Conduzione
        '
        resources.ApplyResources(Me.txtSpese_Conduzione, "txtSpese_Conduzione")
        Me.txtSpese_Conduzione.Name = "txtSpese_Conduzione"
        Me.txtSpese_Conduzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtSpese_Conduzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtSpese_Conduzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSpese_Conduzione.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Conduzione.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'gridContCent
        '
        resources.ApplyResources(Me.gridContCent, "gridContCent")
        Me.gridContCent.Name = "gridContCent"
        Me.gridContCent.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridContCent.SmartSizeBox = False
        Me.gridContCent.UseRightToLeftCompatibleTextBox = True
        Me.gridContCent.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'txtSpese_Au
        '
        resources.ApplyResources(Me.txtSpese_Au, "txtSpese_Au")
        Me.txtSpese_Au.Name = "txtSpese_Au"
        Me.txtSpese_Au.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtSpese_Au.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtSpese_Au.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSpese_Au.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Au.ValoreMinValidazione = 0.0R
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'dataInizio
        '
        Me.dataInizio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dataInizio, "dataInizio")
        Me.dataInizio.Name = "dataInizio"
        Me.ToolTip1.SetToolTip(Me.dataInizio, resources.GetString("dataInizio.ToolTip"))
        '
        'dataFine
        '
        Me.dataFine.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dataFine, "dataFine")
        Me.dataFine.Name = "dataFine"
        Me.ToolTip1.SetToolTip(Me.dataFine, resources.GetString("dataFine.ToolTip"))
        '
        'ExpandablePanelDati
        '
        resources.ApplyResources(Me.ExpandablePanelDati, "ExpandablePanelDati")
        Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDati.Controls.Add(Me.PanelGenerali)
        Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDati.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
        Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDati.Style.GradientAngle = 90
        Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
        '
        'PanelGenerali
        '
        resources.ApplyResources(Me.PanelGenerali, "PanelGenerali")
        Me.PanelGenerali.BackColor = System.Drawing.Color.White
        Me.PanelGenerali.Controls.Add(Me.txtNote)
        Me.PanelGenerali.Controls.Add(Me.dataFine)
        Me.PanelGenerali.Controls.Add(Me.Label14)
        Me.PanelGenerali.Controls.Add(Me.dataInizio)
        Me.PanelGenerali.Controls.Add(Me.Label13)
        Me.PanelGenerali.Controls.Add(Me.Label1)
        Me.PanelGenerali.Controls.Add(Me.txtNome)
        Me.PanelGenerali.Name = "PanelGenerali"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Name = "Label13"
        '
        'ExpandablePanelSpese
        '
        resources.ApplyResources(Me.ExpandablePanelSpese, "ExpandablePanelSpese")
        Me.ExpandablePanelSpese.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSpese.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelSpese.Controls.Add(Me.PanelSpese)
        Me.ExpandablePanelSpese.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSpese.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSpese.Name = "ExpandablePanelSpese"
        Me.ExpandablePanelSpese.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSpese.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSpese.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSpese.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSpese.Style.GradientAngle = 90
        Me.ExpandablePanelSpese.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSpese.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSpese.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSpese.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSpese.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSpese.TitleStyle.GradientAngle = 90
        '
        'PanelSpese
        '
        resources.ApplyResources(Me.PanelSpese, "PanelSpese")
        Me.PanelSpese.BackColor = System.Drawing.Color.White
        Me.PanelSpese.Controls.Add(Me.LinkLabel1)
        Me.PanelSpese.Controls.Add(Me.Label7)
        Me.PanelSpese.Controls.Add(Me.Label3)
        Me.PanelSpese.Controls.Add(Me.Label9)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Contab)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Au)
        Me.PanelSpese.Controls.Add(Me.Label2)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Conduzione)
        Me.PanelSpese.Controls.Add(Me.Label10)
        Me.PanelSpese.Controls.Add(Me.Label4)
        Me.PanelSpese.Name = "PanelSpese"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'PanelCent
        '
        resources.ApplyResources(Me.PanelCent, "PanelCent")
        Me.PanelCent.BackColor = System.Drawing.Color.White
        Me.PanelCent.Controls.Add(Me.Label11)
        Me.PanelCent.Controls.Add(Me.gridContCent)
        Me.PanelCent.Name = "PanelCent"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'ExpandablePanelRipartizione
        '
        resources.ApplyResources(Me.ExpandablePanelRipartizione, "ExpandablePanelRipartizione")
        Me.ExpandablePanelRipartizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRipartizione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelServiziBottom)
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelRipartizioneBottom)
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelRipartizione)
        Me.ExpandablePanelRipartizione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRipartizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRipartizione.Name = "ExpandablePanelRipartizione"
        Me.ExpandablePanelRipartizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartizione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRipartizione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRipartizione.Style.GradientAngle = 90
        Me.ExpandablePanelRipartizione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartizione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRipartizione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRipartizione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRipartizione.TitleStyle.GradientAngle = 90
        '
        'PanelServiziBottom
        '
        Me.PanelServiziBottom.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelServiziBottom, "PanelServiziBottom")
        Me.PanelServiziBottom.Name = "PanelServiziBottom"
        '
        'PanelRipartizioneBottom
        '
        resources.ApplyResources(Me.PanelRipartizioneBottom, "PanelRipartizioneBottom")
        Me.PanelRipartizioneBottom.BackColor = System.Drawing.Color.White
        Me.PanelRipartizioneBottom.Controls.Add(Me.cmbRipartizione)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label24)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label23)
        Me.PanelRipartizioneBottom.Controls.Add(Me.txtPrelievi)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label22)
        Me.PanelRipartizioneBottom.Name = "PanelRipartizioneBottom"
        '
        'cmbRipartizione
        '
        Me.cmbRipartizione.DisplayMember = "Text"
        Me.cmbRipartizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRipartizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRipartizione.ForeColor = System.Drawing.Color.Black
        Me.cmbRipartizione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRipartizione, "cmbRipartizione")
        Me.cmbRipartizione.Name = "cmbRipartizione"
        Me.cmbRipartizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Name = "Label23"
        '
        'txtPrelievi
        '
        resources.ApplyResources(Me.txtPrelievi, "txtPrelievi")
        Me.txtPrelievi.Name = "txtPrelievi"
        Me.txtPrelievi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtPrelievi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtPrelievi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtPrelievi.ValoreMaxValidazione = 0.0R
        Me.txtPrelievi.ValoreMinValidazione = 0.0R
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Name = "Label22"
        '
        'PanelRipartizione
        '
        resources.ApplyResources(Me.PanelRipartizione, "PanelRipartizione")
        Me.PanelRipartizione.BackColor = System.Drawing.Color.White
        Me.PanelRipartizione.Controls.Add(Me.cmbComeRipartisco)
        Me.PanelRipartizione.Controls.Add(Me.Label16)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        '
        'cmbComeRipartisco
        '
        Me.cmbComeRipartisco.DisplayMember = "Text"
        Me.cmbComeRipartisco.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComeRipartisco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComeRipartisco.ForeColor = System.Drawing.Color.Black
        Me.cmbComeRipartisco.FormattingEnabled = True
        resources.ApplyResources(Me.cmbComeRipartisco, "cmbComeRipartisco")
        Me.cmbComeRipartisco.Name = "cmbComeRipartisco"
        Me.cmbComeRipartisco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Name = "Label16"
        '
        'ExpandablePanelCondominio
        '
        resources.ApplyResources(Me.ExpandablePanelCondominio, "ExpandablePanelCondominio")
        Me.ExpandablePanelCondominio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCondominio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCondominio.Controls.Add(Me.PanelCent)
        Me.ExpandablePanelCondominio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCondominio.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCondominio.Name = "ExpandablePanelCondominio"
        Me.ExpandablePanelCondominio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCondominio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCondominio.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCondominio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCondominio.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCondominio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCondominio.Style.GradientAngle = 90
        Me.ExpandablePanelCondominio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCondominio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCondominio.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCondominio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCondominio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCondominio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCondominio.TitleStyle.GradientAngle = 90
        '
        'txtNote
        '
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        '
        'ctrStagione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelCondominio)
        Me.Controls.Add(Me.ExpandablePanelSpese)
        Me.Controls.Add(Me.ExpandablePanelRipartizione)
        Me.Controls.Add(Me.ExpandablePanelDati)
        Me.Name = "ctrStagione"
        CType(Me.gridContCent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDati.ResumeLayout(False)
        Me.ExpandablePanelDati.PerformLayout()
        Me.PanelGenerali.ResumeLayout(False)
        Me.PanelGenerali.PerformLayout()
        Me.ExpandablePanelSpese.ResumeLayout(False)
        Me.ExpandablePanelSpese.PerformLayout()
        Me.PanelSpese.ResumeLayout(False)
        Me.PanelSpese.PerformLayout()
        Me.PanelCent.ResumeLayout(False)
        Me.PanelCent.PerformLayout()
        Me.ExpandablePanelRipartizione.ResumeLayout(False)
        Me.ExpandablePanelRipartizione.PerformLayout()
        Me.PanelRipartizioneBottom.ResumeLayout(False)
        Me.PanelRipartizioneBottom.PerformLayout()
        Me.PanelRipartizione.ResumeLayout(False)
        Me.PanelRipartizione.PerformLayout()
        Me.ExpandablePanelCondominio.ResumeLayout(False)
        Me.ExpandablePanelCondominio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents txtSpese_Contab As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSpese_Conduzione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents gridContCent As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents txtSpese_Au As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelSpese As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelRipartizione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmbRipartizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents txtPrelievi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents PanelSpese As Panel
    Friend WithEvents PanelCent As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents dataFine As DateTimePicker
    Friend WithEvents Label14 As Label
    Friend WithEvents dataInizio As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents PanelRipartizioneBottom As Panel
    Friend WithEvents PanelRipartizione As Panel
    Friend WithEvents cmbComeRipartisco As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label16 As Label
    Friend WithEvents PanelServiziBottom As Panel
    Friend WithEvents ExpandablePanelCondominio As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelGenerali As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
