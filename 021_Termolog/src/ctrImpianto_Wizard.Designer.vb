<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImpianto_Wizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImpianto_Wizard))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard
        Me.WizardPage5 = New DevComponents.DotNetBar.WizardPage
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.CtrImpianto_Wizard_H1 = New Termolog.ctrImpianto_Wizard_H
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage
        Me.CtrImpianto_Wizard_H2 = New Termolog.ctrImpianto_Wizard_H
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage
        Me.CtrImpianto_Wizard_W1 = New Termolog.ctrImpianto_Wizard_W
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage
        Me.CtrImpianto_Wizard_C1 = New Termolog.ctrImpianto_Wizard_C
        Me.chkPreferiti = New System.Windows.Forms.CheckBox
        Me.PanelNoScrollOnFocus1 = New RensaTra.Controlli.PanelNoScrollOnFocus
        Me.CircularProgress1 = New DevComponents.DotNetBar.Controls.CircularProgress
        Me.Wizard1.SuspendLayout()
        Me.WizardPage5.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.PanelNoScrollOnFocus1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonWidth = 100
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.White
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = CType(6, DevComponents.DotNetBar.eStyleBorderType)
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = CType(6, DevComponents.DotNetBar.eStyleBorderType)
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage5, Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        '
        'WizardPage5
        '
        resources.ApplyResources(Me.WizardPage5, "WizardPage5")
        Me.WizardPage5.BackColor = System.Drawing.Color.White
        Me.WizardPage5.Controls.Add(Me.SymbolBox1)
        Me.WizardPage5.Controls.Add(Me.LinkLabel1)
        Me.WizardPage5.Controls.Add(Me.Label1)
        Me.WizardPage5.Controls.Add(Me.Label2)
        Me.WizardPage5.InteriorPage = False
        Me.WizardPage5.Name = "WizardPage5"
        '
        '
        '
        Me.WizardPage5.Style.BackColor = System.Drawing.Color.White
        Me.WizardPage5.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Me.WizardPage5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'SymbolBox1
        '
        '
        '
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(&HF108)
        Me.SymbolBox1.SymbolSize = 36.0!
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        '
        '
        '
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Controls.Add(Me.CtrImpianto_Wizard_H1)
        Me.WizardPage1.Name = "WizardPage1"
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImpianto_Wizard_H1
        '
        Me.CtrImpianto_Wizard_H1.BackColor = System.Drawing.Color.White
        Me.CtrImpianto_Wizard_H1.Combinata = False
        Me.CtrImpianto_Wizard_H1.DizionarioGUIDW = CType(resources.GetObject("CtrImpianto_Wizard_H1.DizionarioGUIDW"), System.Collections.Generic.Dictionary(Of Integer, String))
        resources.ApplyResources(Me.CtrImpianto_Wizard_H1, "CtrImpianto_Wizard_H1")
        Me.CtrImpianto_Wizard_H1.Name = "CtrImpianto_Wizard_H1"
        Me.CtrImpianto_Wizard_H1.SoloH = False
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        '
        '
        '
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.BackColor = System.Drawing.Color.White
        Me.WizardPage2.Controls.Add(Me.CtrImpianto_Wizard_H2)
        Me.WizardPage2.Name = "WizardPage2"
        '
        '
        '
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImpianto_Wizard_H2
        '
        Me.CtrImpianto_Wizard_H2.BackColor = System.Drawing.Color.White
        Me.CtrImpianto_Wizard_H2.Combinata = False
        Me.CtrImpianto_Wizard_H2.DizionarioGUIDW = CType(resources.GetObject("CtrImpianto_Wizard_H2.DizionarioGUIDW"), System.Collections.Generic.Dictionary(Of Integer, String))
        resources.ApplyResources(Me.CtrImpianto_Wizard_H2, "CtrImpianto_Wizard_H2")
        Me.CtrImpianto_Wizard_H2.Name = "CtrImpianto_Wizard_H2"
        Me.CtrImpianto_Wizard_H2.SoloH = False
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        '
        '
        '
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.BackColor = System.Drawing.Color.White
        Me.WizardPage3.Controls.Add(Me.CtrImpianto_Wizard_W1)
        Me.WizardPage3.Name = "WizardPage3"
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImpianto_Wizard_W1
        '
        Me.CtrImpianto_Wizard_W1.BackColor = System.Drawing.Color.White
        Me.CtrImpianto_Wizard_W1.DizionarioGUIDW = CType(resources.GetObject("CtrImpianto_Wizard_W1.DizionarioGUIDW"), System.Collections.Generic.Dictionary(Of Integer, String))
        resources.ApplyResources(Me.CtrImpianto_Wizard_W1, "CtrImpianto_Wizard_W1")
        Me.CtrImpianto_Wizard_W1.ForeColor = System.Drawing.Color.Black
        Me.CtrImpianto_Wizard_W1.Name = "CtrImpianto_Wizard_W1"
        '
        'WizardPage4
        '
        resources.ApplyResources(Me.WizardPage4, "WizardPage4")
        '
        '
        '
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.BackColor = System.Drawing.Color.White
        Me.WizardPage4.Controls.Add(Me.CtrImpianto_Wizard_C1)
        Me.WizardPage4.Name = "WizardPage4"
        '
        '
        '
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrImpianto_Wizard_C1
        '
        Me.CtrImpianto_Wizard_C1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrImpianto_Wizard_C1, "CtrImpianto_Wizard_C1")
        Me.CtrImpianto_Wizard_C1.Name = "CtrImpianto_Wizard_C1"
        '
        'chkPreferiti
        '
        resources.ApplyResources(Me.chkPreferiti, "chkPreferiti")
        Me.chkPreferiti.Name = "chkPreferiti"
        Me.chkPreferiti.UseVisualStyleBackColor = True
        '
        'PanelNoScrollOnFocus1
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus1, "PanelNoScrollOnFocus1")
        Me.PanelNoScrollOnFocus1.Controls.Add(Me.CircularProgress1)
        Me.PanelNoScrollOnFocus1.Name = "PanelNoScrollOnFocus1"
        '
        'CircularProgress1
        '
        resources.ApplyResources(Me.CircularProgress1, "CircularProgress1")
        '
        '
        '
        Me.CircularProgress1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CircularProgress1.Name = "CircularProgress1"
        Me.CircularProgress1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'ctrImpianto_Wizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkPreferiti)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.PanelNoScrollOnFocus1)
        Me.Name = "ctrImpianto_Wizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage5.ResumeLayout(False)
        Me.WizardPage5.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.PanelNoScrollOnFocus1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrImpianto_Wizard_H1 As ctrImpianto_Wizard_H
    Friend WithEvents CtrImpianto_Wizard_H2 As ctrImpianto_Wizard_H
    Friend WithEvents CtrImpianto_Wizard_W1 As ctrImpianto_Wizard_W
    Friend WithEvents CtrImpianto_Wizard_C1 As ctrImpianto_Wizard_C
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents chkPreferiti As System.Windows.Forms.CheckBox
    Friend WithEvents PanelNoScrollOnFocus1 As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents CircularProgress1 As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents WizardPage5 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox

End Class
