<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNote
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
  Friend WithEvents txtTextNote As TXTextControl.TextControl
  Friend WithEvents ButtonBar1 As TXTextControl.ButtonBar
  Friend WithEvents RulerBar1 As TXTextControl.RulerBar
  Friend WithEvents StatusBar1 As TXTextControl.StatusBar

  'Richiesto da Progettazione Windows Form
  Private components As System.ComponentModel.IContainer

  'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
  'Può essere modificata in Progettazione Windows Form.  
  'Non modificarla mediante l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNote))
    Me.txtTextNote = New TXTextControl.TextControl()
    Me.ButtonBar1 = New TXTextControl.ButtonBar()
    Me.RulerBar1 = New TXTextControl.RulerBar()
    Me.StatusBar1 = New TXTextControl.StatusBar()
    Me.PanelMain = New System.Windows.Forms.Panel()
    Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
    Me.PanelRevisioni = New System.Windows.Forms.Panel()
    Me.lstRevisioni = New System.Windows.Forms.ListView()
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.btnxNuovo = New DevComponents.DotNetBar.ButtonX()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnxStampa = New DevComponents.DotNetBar.ButtonX()
    Me.btnxDuplica = New DevComponents.DotNetBar.ButtonX()
    Me.btnxElimina = New DevComponents.DotNetBar.ButtonX()
    Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
    Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
    Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
    Me.PanelMain.SuspendLayout()
    Me.PanelRevisioni.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtTextNote
    '
    Me.txtTextNote.ButtonBar = Me.ButtonBar1
    Me.txtTextNote.DisplayColors.DarkShadowColor = System.Drawing.Color.Gray
    Me.txtTextNote.DisplayColors.DesktopColor = System.Drawing.Color.WhiteSmoke
    Me.txtTextNote.DisplayColors.LightShadowColor = System.Drawing.Color.Silver
    resources.ApplyResources(Me.txtTextNote, "txtTextNote")
    Me.txtTextNote.Name = "txtTextNote"
    Me.txtTextNote.RulerBar = Me.RulerBar1
    Me.txtTextNote.StatusBar = Me.StatusBar1
    Me.txtTextNote.UserNames = Nothing
    Me.txtTextNote.ViewMode = TXTextControl.ViewMode.PageView
    Me.txtTextNote.ZoomFactor = 90
    '
    'ButtonBar1
    '
    Me.ButtonBar1.BackColor = System.Drawing.SystemColors.Control
    Me.ButtonBar1.BorderStyle = TXTextControl.ButtonBarBorderStyle.None
    resources.ApplyResources(Me.ButtonBar1, "ButtonBar1")
    Me.ButtonBar1.Name = "ButtonBar1"
    '
    'RulerBar1
    '
    resources.ApplyResources(Me.RulerBar1, "RulerBar1")
    Me.RulerBar1.Name = "RulerBar1"
    '
    'StatusBar1
    '
    Me.StatusBar1.BackColor = System.Drawing.SystemColors.Control
    Me.StatusBar1.BorderStyle = TXTextControl.StatusBarBorderStyle.None
    resources.ApplyResources(Me.StatusBar1, "StatusBar1")
    Me.StatusBar1.Name = "StatusBar1"
    '
    'PanelMain
    '
    Me.PanelMain.Controls.Add(Me.txtTextNote)
    Me.PanelMain.Controls.Add(Me.ExpandableSplitter1)
    Me.PanelMain.Controls.Add(Me.Line3)
    Me.PanelMain.Controls.Add(Me.PanelRevisioni)
    Me.PanelMain.Controls.Add(Me.Line2)
    resources.ApplyResources(Me.PanelMain, "PanelMain")
    Me.PanelMain.Name = "PanelMain"
    '
    'ExpandableSplitter1
    '
    Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
    Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
    Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
    Me.ExpandableSplitter1.ExpandableControl = Me.PanelRevisioni
    Me.ExpandableSplitter1.Expanded = False
    Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
    Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
    Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
    Me.ExpandableSplitter1.ForeColor = System.Drawing.Color.Black
    Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
    Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
    Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
    Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
    Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemHotBackground2
    Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemHotBackground
    Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
    Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
    Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
    Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
    Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
    Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
    resources.ApplyResources(Me.ExpandableSplitter1, "ExpandableSplitter1")
    Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
    Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
    Me.ExpandableSplitter1.TabStop = False
    '
    'PanelRevisioni
    '
    Me.PanelRevisioni.Controls.Add(Me.lstRevisioni)
    resources.ApplyResources(Me.PanelRevisioni, "PanelRevisioni")
    Me.PanelRevisioni.Name = "PanelRevisioni"
    '
    'lstRevisioni
    '
    resources.ApplyResources(Me.lstRevisioni, "lstRevisioni")
    Me.lstRevisioni.HideSelection = False
    Me.lstRevisioni.LargeImageList = Me.ImageList1
    Me.lstRevisioni.Name = "lstRevisioni"
    Me.lstRevisioni.SmallImageList = Me.ImageList1
    Me.lstRevisioni.UseCompatibleStateImageBehavior = False
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "Document.png")
    '
    'btnxNuovo
    '
    Me.btnxNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnxNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnxNuovo, "btnxNuovo")
    Me.btnxNuovo.Name = "btnxNuovo"
    Me.btnxNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.btnxStampa)
    Me.Panel1.Controls.Add(Me.btnxDuplica)
    Me.Panel1.Controls.Add(Me.btnxElimina)
    Me.Panel1.Controls.Add(Me.btnxNuovo)
    Me.Panel1.Controls.Add(Me.Line1)
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Name = "Panel1"
    '
    'btnxStampa
    '
    Me.btnxStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnxStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnxStampa, "btnxStampa")
    Me.btnxStampa.Name = "btnxStampa"
    Me.btnxStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    '
    'btnxDuplica
    '
    Me.btnxDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnxDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnxDuplica, "btnxDuplica")
    Me.btnxDuplica.Name = "btnxDuplica"
    Me.btnxDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    '
    'btnxElimina
    '
    Me.btnxElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnxElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnxElimina, "btnxElimina")
    Me.btnxElimina.Name = "btnxElimina"
    Me.btnxElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    '
    'Line1
    '
    resources.ApplyResources(Me.Line1, "Line1")
    Me.Line1.ForeColor = System.Drawing.Color.Silver
    Me.Line1.Name = "Line1"
    '
    'Line2
    '
    resources.ApplyResources(Me.Line2, "Line2")
    Me.Line2.ForeColor = System.Drawing.Color.Silver
    Me.Line2.Name = "Line2"
    '
    'Line3
    '
    resources.ApplyResources(Me.Line3, "Line3")
    Me.Line3.ForeColor = System.Drawing.Color.Silver
    Me.Line3.Name = "Line3"
    '
    'frmNote
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.PanelMain)
    Me.Controls.Add(Me.RulerBar1)
    Me.Controls.Add(Me.ButtonBar1)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.StatusBar1)
    Me.MinimizeBox = False
    Me.Name = "frmNote"
    Me.PanelMain.ResumeLayout(False)
    Me.PanelRevisioni.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents PanelMain As System.Windows.Forms.Panel
  Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
  Friend WithEvents PanelRevisioni As System.Windows.Forms.Panel
  Friend WithEvents lstRevisioni As System.Windows.Forms.ListView
  Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
  Friend WithEvents btnxNuovo As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents btnxStampa As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnxDuplica As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnxElimina As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
End Class
