Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnalisiVerifiche_Muffa
    Inherits ctrAnalisiVerifiche_Base

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnalisiVerifiche_Muffa))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnalisi = New DevComponents.DotNetBar.LabelX()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.LinkDettagli = New System.Windows.Forms.LinkLabel()
        Me.btnSblocca = New DevComponents.DotNetBar.ButtonX()
        Me.lblElenco = New DevComponents.DotNetBar.LabelX()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkSostituire = New System.Windows.Forms.LinkLabel()
        Me.lblTestoSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.LinkAssociare = New System.Windows.Forms.LinkLabel()
        Me.tbl.SuspendLayout()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUI.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblAnalisi, 0, 0)
        Me.tbl.Controls.Add(Me.WebView21, 0, 12)
        Me.tbl.Controls.Add(Me.LinkDettagli, 0, 14)
        Me.tbl.Controls.Add(Me.btnSblocca, 0, 8)
        Me.tbl.Controls.Add(Me.lblElenco, 0, 7)
        Me.tbl.Controls.Add(Me.PanelUI, 0, 2)
        Me.tbl.Controls.Add(Me.LinkSostituire, 0, 11)
        Me.tbl.Controls.Add(Me.lblTestoSoluzione, 0, 6)
        Me.tbl.Controls.Add(Me.lblSoluzione, 0, 4)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 1)
        Me.tbl.Controls.Add(Me.LinkAssociare, 0, 10)
        Me.tbl.Name = "tbl"
        '
        'lblAnalisi
        '
        Me.lblAnalisi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lblAnalisi.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblAnalisi.BackgroundStyle.CornerTypeBottomLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblAnalisi.BackgroundStyle.CornerTypeBottomRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblAnalisi.BackgroundStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblAnalisi.BackgroundStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblAnalisi, "lblAnalisi")
        Me.lblAnalisi.ForeColor = System.Drawing.Color.White
        Me.lblAnalisi.Name = "lblAnalisi"
        Me.lblAnalisi.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'WebView21
        '
        Me.WebView21.CreationProperties = Nothing
        Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
        resources.ApplyResources(Me.WebView21, "WebView21")
        Me.WebView21.Name = "WebView21"
        Me.WebView21.ZoomFactor = 1.0R
        '
        'LinkDettagli
        '
        Me.LinkDettagli.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkDettagli, "LinkDettagli")
        Me.LinkDettagli.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkDettagli.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkDettagli.Name = "LinkDettagli"
        Me.LinkDettagli.TabStop = True
        Me.LinkDettagli.VisitedLinkColor = System.Drawing.Color.Black
        '
        'btnSblocca
        '
        Me.btnSblocca.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSblocca.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSblocca.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSblocca.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.btnSblocca, "btnSblocca")
        Me.btnSblocca.Name = "btnSblocca"
        Me.btnSblocca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSblocca.Symbol = "    "
        Me.btnSblocca.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'lblElenco
        '
        resources.ApplyResources(Me.lblElenco, "lblElenco")
        '
        '
        '
        Me.lblElenco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblElenco.Name = "lblElenco"
        Me.lblElenco.PaddingLeft = 10
        Me.lblElenco.WordWrap = True
        '
        'PanelUI
        '
        resources.ApplyResources(Me.PanelUI, "PanelUI")
        Me.PanelUI.Controls.Add(Me.cmbUI)
        Me.PanelUI.Name = "PanelUI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'LinkSostituire
        '
        Me.LinkSostituire.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkSostituire, "LinkSostituire")
        Me.LinkSostituire.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSostituire.LinkColor = System.Drawing.Color.Black
        Me.LinkSostituire.Name = "LinkSostituire"
        Me.LinkSostituire.TabStop = True
        Me.LinkSostituire.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lblTestoSoluzione
        '
        resources.ApplyResources(Me.lblTestoSoluzione, "lblTestoSoluzione")
        '
        '
        '
        Me.lblTestoSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTestoSoluzione.Name = "lblTestoSoluzione"
        Me.lblTestoSoluzione.PaddingLeft = 10
        Me.lblTestoSoluzione.WordWrap = True
        '
        'lblSoluzione
        '
        Me.lblSoluzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lblSoluzione.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblSoluzione, "lblSoluzione")
        Me.lblSoluzione.ForeColor = System.Drawing.Color.White
        Me.lblSoluzione.Name = "lblSoluzione"
        Me.lblSoluzione.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.PaddingLeft = 10
        Me.lblDescrizione.WordWrap = True
        '
        'LinkAssociare
        '
        Me.LinkAssociare.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkAssociare, "LinkAssociare")
        Me.LinkAssociare.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkAssociare.LinkColor = System.Drawing.Color.Black
        Me.LinkAssociare.Name = "LinkAssociare"
        Me.LinkAssociare.TabStop = True
        Me.LinkAssociare.VisitedLinkColor = System.Drawing.Color.Black
        '
        'ctrAnalisiVerifiche_Muffa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnalisiVerifiche_Muffa"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTestoSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents LinkSostituire As LinkLabel
    Private WithEvents LinkAssociare As LinkLabel
    Private WithEvents PanelUI As Panel
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblElenco As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSblocca As DevComponents.DotNetBar.ButtonX
    Private WithEvents LinkDettagli As LinkLabel
    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
    Private WithEvents lblAnalisi As DevComponents.DotNetBar.LabelX
End Class
End Namespace
