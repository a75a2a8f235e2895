Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiGenerali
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
    'Non modificarla in modifica del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDatiGenerali))
        Me.txtIntro = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProvincia = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEdificio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtImpianto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanel2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtCommittente = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtDirLavImp = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtDirLavIsol = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtProgImp = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtProgArch = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.txtH = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrAllegati1 = New TERMOLOG.Archivi.ctrAllegati()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExpandablePanel2.SuspendLayout()
        Me.ExpandablePanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtIntro
        '
        '
        '
        '
        Me.txtIntro.Border.Class = "TextBoxBorder"
        Me.txtIntro.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtIntro, "txtIntro")
        Me.txtIntro.Name = "txtIntro"
        Me.txtIntro.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'LinkLabel11
        '
        resources.ApplyResources(Me.LinkLabel11, "LinkLabel11")
        Me.LinkLabel11.BackColor = System.Drawing.Color.White
        Me.LinkLabel11.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.TabStop = True
        '
        'txtCAP
        '
        '
        '
        '
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        '
        'txtProvincia
        '
        '
        '
        '
        Me.txtProvincia.Border.Class = "TextBoxBorder"
        Me.txtProvincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.ReadOnly = True
        '
        'txtComune
        '
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtEdificio
        '
        '
        '
        '
        Me.txtEdificio.Border.Class = "TextBoxBorder"
        Me.txtEdificio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtEdificio, "txtEdificio")
        Me.txtEdificio.Name = "txtEdificio"
        Me.txtEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtIndirizzo
        '
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtImpianto
        '
        '
        '
        '
        Me.txtImpianto.Border.Class = "TextBoxBorder"
        Me.txtImpianto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtImpianto, "txtImpianto")
        Me.txtImpianto.Name = "txtImpianto"
        Me.txtImpianto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Name = "Label11"
        '
        'txtCivico
        '
        '
        '
        '
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCivico, "txtCivico")
        Me.txtCivico.Name = "txtCivico"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ExpandablePanel1)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ExpandablePanel2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtComune)
        Me.Panel2.Controls.Add(Me.txtIndirizzo)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtProvincia)
        Me.Panel2.Controls.Add(Me.CtrImage1)
        Me.Panel2.Controls.Add(Me.txtCAP)
        Me.Panel2.Controls.Add(Me.txtH)
        Me.Panel2.Controls.Add(Me.txtCivico)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtEdificio)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtImpianto)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ExpandablePanel2
        '
        Me.ExpandablePanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel2.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanel2.Controls.Add(Me.txtCommittente)
        Me.ExpandablePanel2.Controls.Add(Me.Label4)
        Me.ExpandablePanel2.Controls.Add(Me.txtIntro)
        Me.ExpandablePanel2.Controls.Add(Me.txtProprietario)
        Me.ExpandablePanel2.Controls.Add(Me.txtDirLavImp)
        Me.ExpandablePanel2.Controls.Add(Me.LinkLabel11)
        Me.ExpandablePanel2.Controls.Add(Me.Label17)
        Me.ExpandablePanel2.Controls.Add(Me.txtDirLavIsol)
        Me.ExpandablePanel2.Controls.Add(Me.Label15)
        Me.ExpandablePanel2.Controls.Add(Me.Label11)
        Me.ExpandablePanel2.Controls.Add(Me.Label13)
        Me.ExpandablePanel2.Controls.Add(Me.txtProgImp)
        Me.ExpandablePanel2.Controls.Add(Me.Label12)
        Me.ExpandablePanel2.Controls.Add(Me.txtProgArch)
        Me.ExpandablePanel2.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel2, "ExpandablePanel2")
        Me.ExpandablePanel2.HideControlsWhenCollapsed = True
        Me.ExpandablePanel2.Name = "ExpandablePanel2"
        Me.ExpandablePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground
        Me.ExpandablePanel2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground2
        Me.ExpandablePanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel2.Style.GradientAngle = 90
        Me.ExpandablePanel2.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground
        Me.ExpandablePanel2.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground2
        Me.ExpandablePanel2.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel2.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBorder
        Me.ExpandablePanel2.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupText
        Me.ExpandablePanel2.TitleStyle.GradientAngle = 90
        '
        'txtCommittente
        '
        '
        '
        '
        resources.ApplyResources(Me.txtCommittente, "txtCommittente")
        Me.txtCommittente.BackColor = System.Drawing.Color.White
        Me.txtCommittente.CampoID = "IDAnagrafica"
        Me.txtCommittente.CampoRicerca = "Anagrafica"
        Me.txtCommittente.ID = -1
        Me.txtCommittente.Name = "txtCommittente"
        Me.txtCommittente.TextRicerca = Nothing
        '
        'txtProprietario
        '
        '
        '
        '
        resources.ApplyResources(Me.txtProprietario, "txtProprietario")
        Me.txtProprietario.BackColor = System.Drawing.Color.White
        Me.txtProprietario.CampoID = "IDAnagrafica"
        Me.txtProprietario.CampoRicerca = "Anagrafica"
        Me.txtProprietario.ID = -1
        Me.txtProprietario.Name = "txtProprietario"
        Me.txtProprietario.TextRicerca = Nothing
        '
        'txtDirLavImp
        '
        '
        '
        '
        resources.ApplyResources(Me.txtDirLavImp, "txtDirLavImp")
        Me.txtDirLavImp.BackColor = System.Drawing.Color.White
        Me.txtDirLavImp.CampoID = "IDAnagrafica"
        Me.txtDirLavImp.CampoRicerca = "Anagrafica"
        Me.txtDirLavImp.ID = -1
        Me.txtDirLavImp.Name = "txtDirLavImp"
        Me.txtDirLavImp.TextRicerca = Nothing
        '
        'txtDirLavIsol
        '
        '
        '
        '
        resources.ApplyResources(Me.txtDirLavIsol, "txtDirLavIsol")
        Me.txtDirLavIsol.BackColor = System.Drawing.Color.White
        Me.txtDirLavIsol.CampoID = "IDAnagrafica"
        Me.txtDirLavIsol.CampoRicerca = "Anagrafica"
        Me.txtDirLavIsol.ID = -1
        Me.txtDirLavIsol.Name = "txtDirLavIsol"
        Me.txtDirLavIsol.TextRicerca = Nothing
        '
        'txtProgImp
        '
        '
        '
        '
        resources.ApplyResources(Me.txtProgImp, "txtProgImp")
        Me.txtProgImp.BackColor = System.Drawing.Color.White
        Me.txtProgImp.CampoID = "IDAnagrafica"
        Me.txtProgImp.CampoRicerca = "Anagrafica"
        Me.txtProgImp.ID = -1
        Me.txtProgImp.Name = "txtProgImp"
        Me.txtProgImp.TextRicerca = Nothing
        '
        'txtProgArch
        '
        '
        '
        '
        resources.ApplyResources(Me.txtProgArch, "txtProgArch")
        Me.txtProgArch.BackColor = System.Drawing.Color.White
        Me.txtProgArch.CampoID = "IDAnagrafica"
        Me.txtProgArch.CampoRicerca = "Anagrafica"
        Me.txtProgArch.ID = -1
        Me.txtProgArch.Name = "txtProgArch"
        Me.txtProgArch.TextRicerca = Nothing
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'txtH
        '
        '
        '
        '
        Me.txtH.Border.Class = "TextBoxBorder"
        Me.txtH.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'ExpandablePanel1
        '
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanel1.Controls.Add(Me.Panel1)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.Expanded = False
        Me.ExpandablePanel1.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 233, 619)
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBackground
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupBorder
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.CategoryGroupText
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CtrAllegati1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CtrAllegati1
        '
        Me.CtrAllegati1.Allegati = Nothing
        Me.CtrAllegati1.Colonne = 2
        resources.ApplyResources(Me.CtrAllegati1, "CtrAllegati1")
        Me.CtrAllegati1.FolderTemp = Nothing
        Me.CtrAllegati1.Name = "CtrAllegati1"
        '
        'ctrDatiGenerali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrDatiGenerali"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ExpandablePanel2.ResumeLayout(False)
        Me.ExpandablePanel2.PerformLayout()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents txtProprietario As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtProgArch As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtProgImp As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtDirLavIsol As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtDirLavImp As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtCommittente As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CtrAllegati1 As TERMOLOG.Archivi.ctrAllegati
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanel2 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIntro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProvincia As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEdificio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtImpianto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtH As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
