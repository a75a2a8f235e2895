Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmView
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmView))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTabBatterie = New System.Windows.Forms.Panel()
        Me.pnlTabFotovolt = New System.Windows.Forms.Panel()
        Me.pnlTabSolari = New System.Windows.Forms.Panel()
        Me.linkLabelSolari = New DevComponents.DotNetBar.ButtonX()
        Me.linkLabelFotovoltaici = New DevComponents.DotNetBar.ButtonX()
        Me.linkLabelBatterie = New DevComponents.DotNetBar.ButtonX()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRicerca = New DevComponents.DotNetBar.LabelX()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.PanelScelta.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.AutoExpandOnClick = True
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovo.HoverImage = My.Resources.aggiungiConTesto_hover
        Me.btnNuovo.Image = My.Resources.aggiungiConTesto
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem3})
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'PanelScelta
        '
        Me.PanelScelta.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelScelta, "PanelScelta")
        Me.PanelScelta.Name = "PanelScelta"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabBatterie, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabFotovolt, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabSolari, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.linkLabelSolari, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.linkLabelFotovoltaici, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.linkLabelBatterie, 1, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'pnlTabBatterie
        '
        Me.pnlTabBatterie.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabBatterie, "pnlTabBatterie")
        Me.pnlTabBatterie.Name = "pnlTabBatterie"
        '
        'pnlTabFotovolt
        '
        Me.pnlTabFotovolt.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabFotovolt, "pnlTabFotovolt")
        Me.pnlTabFotovolt.Name = "pnlTabFotovolt"
        '
        'pnlTabSolari
        '
        Me.pnlTabSolari.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabSolari, "pnlTabSolari")
        Me.pnlTabSolari.Name = "pnlTabSolari"
        '
        'linkLabelSolari
        '
        Me.linkLabelSolari.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.linkLabelSolari.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.linkLabelSolari.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.linkLabelSolari, "linkLabelSolari")
        Me.linkLabelSolari.FocusCuesEnabled = False
        Me.linkLabelSolari.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.linkLabelSolari.Name = "linkLabelSolari"
        Me.linkLabelSolari.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.linkLabelSolari.TextColor = System.Drawing.Color.Black
        '
        'linkLabelFotovoltaici
        '
        Me.linkLabelFotovoltaici.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.linkLabelFotovoltaici.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.linkLabelFotovoltaici.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.linkLabelFotovoltaici, "linkLabelFotovoltaici")
        Me.linkLabelFotovoltaici.FocusCuesEnabled = False
        Me.linkLabelFotovoltaici.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.linkLabelFotovoltaici.Name = "linkLabelFotovoltaici"
        Me.linkLabelFotovoltaici.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'linkLabelBatterie
        '
        Me.linkLabelBatterie.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.linkLabelBatterie.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.linkLabelBatterie.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.linkLabelBatterie, "linkLabelBatterie")
        Me.linkLabelBatterie.FocusCuesEnabled = False
        Me.linkLabelBatterie.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.linkLabelBatterie.Name = "linkLabelBatterie"
        Me.linkLabelBatterie.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PanelCerca
        '
        Me.PanelCerca.Controls.Add(Me.Panel2)
        Me.PanelCerca.Controls.Add(Me.txtRicerca)
        Me.PanelCerca.Controls.Add(Me.lblRicerca)
        Me.PanelCerca.Controls.Add(Me.btnSeleziona)
        resources.ApplyResources(Me.PanelCerca, "PanelCerca")
        Me.PanelCerca.Name = "PanelCerca"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Name = "Panel2"
        '
        'txtRicerca
        '
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        '
        'lblRicerca
        '
        resources.ApplyResources(Me.lblRicerca, "lblRicerca")
        '
        '
        '
        Me.lblRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRicerca.ForeColor = System.Drawing.Color.DimGray
        Me.lblRicerca.Name = "lblRicerca"
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSeleziona, "btnSeleziona")
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Border
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Border
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelCerca)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmView"
        Me.ShowMinimizeBox = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelScelta.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents linkLabelBatterie As DevComponents.DotNetBar.ButtonX
    Friend WithEvents linkLabelFotovoltaici As DevComponents.DotNetBar.ButtonX
    Friend WithEvents linkLabelSolari As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblRicerca As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlTabBatterie As System.Windows.Forms.Panel
    Friend WithEvents pnlTabFotovolt As System.Windows.Forms.Panel
    Friend WithEvents pnlTabSolari As System.Windows.Forms.Panel
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
