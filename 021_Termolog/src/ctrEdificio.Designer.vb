<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEdificio
    Inherits System.Windows.Forms.UserControl

    'Chiave di inizializzazione dell'oggetto Designer
    Private components As System.ComponentModel.IContainer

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
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrEdificio))
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNomeEdificio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkAssocia = New System.Windows.Forms.LinkLabel()
        Me.LinkDisassocia = New System.Windows.Forms.LinkLabel()
        Me.LinkAggiorna = New System.Windows.Forms.LinkLabel()
        Me.ExpPanelDatiEdificio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ExpPanelSuperbonus = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblComuneCatastale = New System.Windows.Forms.Label()
        Me.txtAltro19 = New System.Windows.Forms.TextBox()
        Me.txtAltro18 = New System.Windows.Forms.TextBox()
        Me.txtAltro17 = New System.Windows.Forms.TextBox()
        Me.txtAltro16 = New System.Windows.Forms.TextBox()
        Me.txtAltro15 = New System.Windows.Forms.TextBox()
        Me.txtAltro14 = New System.Windows.Forms.TextBox()
        Me.txtAltro13 = New System.Windows.Forms.TextBox()
        Me.txtAltro12 = New System.Windows.Forms.TextBox()
        Me.txtAltro11 = New System.Windows.Forms.TextBox()
        Me.txtAltro10 = New System.Windows.Forms.TextBox()
        Me.txtAltro9 = New System.Windows.Forms.TextBox()
        Me.txtAltro8 = New System.Windows.Forms.TextBox()
        Me.txtAltro7 = New System.Windows.Forms.TextBox()
        Me.txtAltro6 = New System.Windows.Forms.TextBox()
        Me.txtAltro5 = New System.Windows.Forms.TextBox()
        Me.txtAltro4 = New System.Windows.Forms.TextBox()
        Me.txtAltro3 = New System.Windows.Forms.TextBox()
        Me.txtAltro2 = New System.Windows.Forms.TextBox()
        Me.txtAltro1 = New System.Windows.Forms.TextBox()
        Me.txtA4 = New System.Windows.Forms.TextBox()
        Me.txtDa4 = New System.Windows.Forms.TextBox()
        Me.txtA3 = New System.Windows.Forms.TextBox()
        Me.txtDa3 = New System.Windows.Forms.TextBox()
        Me.txtA2 = New System.Windows.Forms.TextBox()
        Me.txtDa2 = New System.Windows.Forms.TextBox()
        Me.txtA1 = New System.Windows.Forms.TextBox()
        Me.txtDa1 = New System.Windows.Forms.TextBox()
        Me.txtParticella = New System.Windows.Forms.TextBox()
        Me.txtFoglio = New System.Windows.Forms.TextBox()
        Me.txtSezUrb = New System.Windows.Forms.TextBox()
        Me.lblAvvisoAPE = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelIndirizzo = New System.Windows.Forms.Panel()
        Me.PanelComandi = New System.Windows.Forms.Panel()
        Me.ExpPanelDatiEdificio.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.ExpPanelSuperbonus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelIndirizzo.SuspendLayout()
        Me.PanelComandi.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtProv
        '
        Me.txtProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProv.BackColor = System.Drawing.Color.White
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCAP
        '
        Me.txtCAP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCAP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCAP.BackColor = System.Drawing.Color.White
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCitta
        '
        Me.txtCitta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCitta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCitta.BackColor = System.Drawing.Color.White
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCitta.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCitta, "txtCitta")
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.txtCitta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtNomeEdificio
        '
        Me.txtNomeEdificio.BackColor = System.Drawing.Color.White
        Me.txtNomeEdificio.Border.Class = "TextBoxBorder"
        Me.txtNomeEdificio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeEdificio.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtNomeEdificio.DisabledBackColor = System.Drawing.Color.White
        Me.txtNomeEdificio.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNomeEdificio, "txtNomeEdificio")
        Me.txtNomeEdificio.Name = "txtNomeEdificio"
        Me.txtNomeEdificio.PreventEnterBeep = True
        Me.txtNomeEdificio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNomeEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtCivico
        '
        Me.txtCivico.BackColor = System.Drawing.Color.White
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCivico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivico.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCivico, "txtCivico")
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCivico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'LinkAssocia
        '
        resources.ApplyResources(Me.LinkAssocia, "LinkAssocia")
        Me.LinkAssocia.BackColor = System.Drawing.Color.Transparent
        Me.LinkAssocia.ForeColor = System.Drawing.Color.Black
        Me.LinkAssocia.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkAssocia.LinkColor = System.Drawing.Color.Black
        Me.LinkAssocia.Name = "LinkAssocia"
        Me.LinkAssocia.TabStop = True
        '
        'LinkDisassocia
        '
        resources.ApplyResources(Me.LinkDisassocia, "LinkDisassocia")
        Me.LinkDisassocia.BackColor = System.Drawing.Color.Transparent
        Me.LinkDisassocia.ForeColor = System.Drawing.Color.Black
        Me.LinkDisassocia.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkDisassocia.LinkColor = System.Drawing.Color.Black
        Me.LinkDisassocia.Name = "LinkDisassocia"
        Me.LinkDisassocia.TabStop = True
        '
        'LinkAggiorna
        '
        resources.ApplyResources(Me.LinkAggiorna, "LinkAggiorna")
        Me.LinkAggiorna.BackColor = System.Drawing.Color.Transparent
        Me.LinkAggiorna.ForeColor = System.Drawing.Color.Black
        Me.LinkAggiorna.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkAggiorna.LinkColor = System.Drawing.Color.Black
        Me.LinkAggiorna.Name = "LinkAggiorna"
        Me.LinkAggiorna.TabStop = True
        '
        'ExpPanelDatiEdificio
        '
        resources.ApplyResources(Me.ExpPanelDatiEdificio, "ExpPanelDatiEdificio")
        Me.ExpPanelDatiEdificio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelDatiEdificio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpPanelDatiEdificio.Controls.Add(Me.PanelDatiGenerali)
        Me.ExpPanelDatiEdificio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelDatiEdificio.HideControlsWhenCollapsed = True
        Me.ExpPanelDatiEdificio.Name = "ExpPanelDatiEdificio"
        Me.ExpPanelDatiEdificio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelDatiEdificio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelDatiEdificio.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpPanelDatiEdificio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelDatiEdificio.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpPanelDatiEdificio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelDatiEdificio.Style.GradientAngle = 90
        Me.ExpPanelDatiEdificio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelDatiEdificio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelDatiEdificio.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpPanelDatiEdificio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelDatiEdificio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelDatiEdificio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelDatiEdificio.TitleStyle.GradientAngle = 90
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.PanelComandi)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelIndirizzo)
        Me.PanelDatiGenerali.Controls.Add(Me.Panel2)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.ForeColor = System.Drawing.Color.Black
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ExpPanelSuperbonus
        '
        resources.ApplyResources(Me.ExpPanelSuperbonus, "ExpPanelSuperbonus")
        Me.ExpPanelSuperbonus.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelSuperbonus.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpPanelSuperbonus.Controls.Add(Me.Panel1)
        Me.ExpPanelSuperbonus.Controls.Add(Me.lblAvvisoAPE)
        Me.ExpPanelSuperbonus.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelSuperbonus.HideControlsWhenCollapsed = True
        Me.ExpPanelSuperbonus.Name = "ExpPanelSuperbonus"
        Me.ExpPanelSuperbonus.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSuperbonus.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSuperbonus.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpPanelSuperbonus.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelSuperbonus.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpPanelSuperbonus.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelSuperbonus.Style.GradientAngle = 90
        Me.ExpPanelSuperbonus.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSuperbonus.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSuperbonus.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpPanelSuperbonus.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelSuperbonus.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelSuperbonus.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelSuperbonus.TitleStyle.GradientAngle = 90
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.lblComuneCatastale)
        Me.Panel1.Controls.Add(Me.txtAltro19)
        Me.Panel1.Controls.Add(Me.txtAltro18)
        Me.Panel1.Controls.Add(Me.txtAltro17)
        Me.Panel1.Controls.Add(Me.txtAltro16)
        Me.Panel1.Controls.Add(Me.txtAltro15)
        Me.Panel1.Controls.Add(Me.txtAltro14)
        Me.Panel1.Controls.Add(Me.txtAltro13)
        Me.Panel1.Controls.Add(Me.txtAltro12)
        Me.Panel1.Controls.Add(Me.txtAltro11)
        Me.Panel1.Controls.Add(Me.txtAltro10)
        Me.Panel1.Controls.Add(Me.txtAltro9)
        Me.Panel1.Controls.Add(Me.txtAltro8)
        Me.Panel1.Controls.Add(Me.txtAltro7)
        Me.Panel1.Controls.Add(Me.txtAltro6)
        Me.Panel1.Controls.Add(Me.txtAltro5)
        Me.Panel1.Controls.Add(Me.txtAltro4)
        Me.Panel1.Controls.Add(Me.txtAltro3)
        Me.Panel1.Controls.Add(Me.txtAltro2)
        Me.Panel1.Controls.Add(Me.txtAltro1)
        Me.Panel1.Controls.Add(Me.txtA4)
        Me.Panel1.Controls.Add(Me.txtDa4)
        Me.Panel1.Controls.Add(Me.txtA3)
        Me.Panel1.Controls.Add(Me.txtDa3)
        Me.Panel1.Controls.Add(Me.txtA2)
        Me.Panel1.Controls.Add(Me.txtDa2)
        Me.Panel1.Controls.Add(Me.txtA1)
        Me.Panel1.Controls.Add(Me.txtDa1)
        Me.Panel1.Controls.Add(Me.txtParticella)
        Me.Panel1.Controls.Add(Me.txtFoglio)
        Me.Panel1.Controls.Add(Me.txtSezUrb)
        Me.Panel1.Name = "Panel1"
        '
        'lblComuneCatastale
        '
        resources.ApplyResources(Me.lblComuneCatastale, "lblComuneCatastale")
        Me.lblComuneCatastale.Name = "lblComuneCatastale"
        '
        'txtAltro19
        '
        resources.ApplyResources(Me.txtAltro19, "txtAltro19")
        Me.txtAltro19.Name = "txtAltro19"
        '
        'txtAltro18
        '
        resources.ApplyResources(Me.txtAltro18, "txtAltro18")
        Me.txtAltro18.Name = "txtAltro18"
        '
        'txtAltro17
        '
        resources.ApplyResources(Me.txtAltro17, "txtAltro17")
        Me.txtAltro17.Name = "txtAltro17"
        '
        'txtAltro16
        '
        resources.ApplyResources(Me.txtAltro16, "txtAltro16")
        Me.txtAltro16.Name = "txtAltro16"
        '
        'txtAltro15
        '
        resources.ApplyResources(Me.txtAltro15, "txtAltro15")
        Me.txtAltro15.Name = "txtAltro15"
        '
        'txtAltro14
        '
        resources.ApplyResources(Me.txtAltro14, "txtAltro14")
        Me.txtAltro14.Name = "txtAltro14"
        '
        'txtAltro13
        '
        resources.ApplyResources(Me.txtAltro13, "txtAltro13")
        Me.txtAltro13.Name = "txtAltro13"
        '
        'txtAltro12
        '
        resources.ApplyResources(Me.txtAltro12, "txtAltro12")
        Me.txtAltro12.Name = "txtAltro12"
        '
        'txtAltro11
        '
        resources.ApplyResources(Me.txtAltro11, "txtAltro11")
        Me.txtAltro11.Name = "txtAltro11"
        '
        'txtAltro10
        '
        resources.ApplyResources(Me.txtAltro10, "txtAltro10")
        Me.txtAltro10.Name = "txtAltro10"
        '
        'txtAltro9
        '
        resources.ApplyResources(Me.txtAltro9, "txtAltro9")
        Me.txtAltro9.Name = "txtAltro9"
        '
        'txtAltro8
        '
        resources.ApplyResources(Me.txtAltro8, "txtAltro8")
        Me.txtAltro8.Name = "txtAltro8"
        '
        'txtAltro7
        '
        resources.ApplyResources(Me.txtAltro7, "txtAltro7")
        Me.txtAltro7.Name = "txtAltro7"
        '
        'txtAltro6
        '
        resources.ApplyResources(Me.txtAltro6, "txtAltro6")
        Me.txtAltro6.Name = "txtAltro6"
        '
        'txtAltro5
        '
        resources.ApplyResources(Me.txtAltro5, "txtAltro5")
        Me.txtAltro5.Name = "txtAltro5"
        '
        'txtAltro4
        '
        resources.ApplyResources(Me.txtAltro4, "txtAltro4")
        Me.txtAltro4.Name = "txtAltro4"
        '
        'txtAltro3
        '
        resources.ApplyResources(Me.txtAltro3, "txtAltro3")
        Me.txtAltro3.Name = "txtAltro3"
        '
        'txtAltro2
        '
        resources.ApplyResources(Me.txtAltro2, "txtAltro2")
        Me.txtAltro2.Name = "txtAltro2"
        '
        'txtAltro1
        '
        resources.ApplyResources(Me.txtAltro1, "txtAltro1")
        Me.txtAltro1.Name = "txtAltro1"
        '
        'txtA4
        '
        resources.ApplyResources(Me.txtA4, "txtA4")
        Me.txtA4.Name = "txtA4"
        '
        'txtDa4
        '
        resources.ApplyResources(Me.txtDa4, "txtDa4")
        Me.txtDa4.Name = "txtDa4"
        '
        'txtA3
        '
        resources.ApplyResources(Me.txtA3, "txtA3")
        Me.txtA3.Name = "txtA3"
        '
        'txtDa3
        '
        resources.ApplyResources(Me.txtDa3, "txtDa3")
        Me.txtDa3.Name = "txtDa3"
        '
        'txtA2
        '
        resources.ApplyResources(Me.txtA2, "txtA2")
        Me.txtA2.Name = "txtA2"
        '
        'txtDa2
        '
        resources.ApplyResources(Me.txtDa2, "txtDa2")
        Me.txtDa2.Name = "txtDa2"
        '
        'txtA1
        '
        resources.ApplyResources(Me.txtA1, "txtA1")
        Me.txtA1.Name = "txtA1"
        '
        'txtDa1
        '
        resources.ApplyResources(Me.txtDa1, "txtDa1")
        Me.txtDa1.Name = "txtDa1"
        '
        'txtParticella
        '
        resources.ApplyResources(Me.txtParticella, "txtParticella")
        Me.txtParticella.Name = "txtParticella"
        '
        'txtFoglio
        '
        resources.ApplyResources(Me.txtFoglio, "txtFoglio")
        Me.txtFoglio.Name = "txtFoglio"
        '
        'txtSezUrb
        '
        resources.ApplyResources(Me.txtSezUrb, "txtSezUrb")
        Me.txtSezUrb.Name = "txtSezUrb"
        '
        'lblAvvisoAPE
        '
        Me.lblAvvisoAPE.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblAvvisoAPE, "lblAvvisoAPE")
        Me.lblAvvisoAPE.Name = "lblAvvisoAPE"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.txtNomeEdificio)
        Me.Panel2.Name = "Panel2"
        '
        'PanelIndirizzo
        '
        resources.ApplyResources(Me.PanelIndirizzo, "PanelIndirizzo")
        Me.PanelIndirizzo.Controls.Add(Me.txtCitta)
        Me.PanelIndirizzo.Controls.Add(Me.txtProv)
        Me.PanelIndirizzo.Controls.Add(Me.txtCivico)
        Me.PanelIndirizzo.Controls.Add(Me.txtIndirizzo)
        Me.PanelIndirizzo.Controls.Add(Me.txtCAP)
        Me.PanelIndirizzo.Name = "PanelIndirizzo"
        '
        'PanelComandi
        '
        resources.ApplyResources(Me.PanelComandi, "PanelComandi")
        Me.PanelComandi.Controls.Add(Me.LinkLabel1)
        Me.PanelComandi.Controls.Add(Me.LinkAggiorna)
        Me.PanelComandi.Controls.Add(Me.LinkDisassocia)
        Me.PanelComandi.Controls.Add(Me.LinkAssocia)
        Me.PanelComandi.Name = "PanelComandi"
        '
        'ctrEdificio
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpPanelSuperbonus)
        Me.Controls.Add(Me.ExpPanelDatiEdificio)
        Me.Name = "ctrEdificio"
        Me.ExpPanelDatiEdificio.ResumeLayout(False)
        Me.ExpPanelDatiEdificio.PerformLayout()
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.ExpPanelSuperbonus.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelIndirizzo.ResumeLayout(False)
        Me.PanelComandi.ResumeLayout(False)
        Me.PanelComandi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNomeEdificio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LinkAssocia As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkDisassocia As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkAggiorna As System.Windows.Forms.LinkLabel
    Friend WithEvents ExpPanelDatiEdificio As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ExpPanelSuperbonus As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtParticella As System.Windows.Forms.TextBox
    Friend WithEvents txtFoglio As System.Windows.Forms.TextBox
    Friend WithEvents txtSezUrb As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro19 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro18 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro17 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro16 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro15 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro14 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro13 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro12 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro11 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro10 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro9 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro8 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro7 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAltro1 As System.Windows.Forms.TextBox
    Friend WithEvents txtA4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDa4 As System.Windows.Forms.TextBox
    Friend WithEvents txtA3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDa3 As System.Windows.Forms.TextBox
    Friend WithEvents txtA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDa2 As System.Windows.Forms.TextBox
    Friend WithEvents txtA1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDa1 As System.Windows.Forms.TextBox
    Friend WithEvents lblComuneCatastale As System.Windows.Forms.Label
    Friend WithEvents lblAvvisoAPE As System.Windows.Forms.Label
    Friend WithEvents PanelComandi As System.Windows.Forms.Panel
    Friend WithEvents PanelIndirizzo As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
