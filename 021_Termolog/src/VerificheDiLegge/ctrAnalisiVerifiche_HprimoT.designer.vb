Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnalisiVerifiche_HprimoT
    Inherits Termolog.VerificheDiLegge.ctrAnalisiVerifiche_Base

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Control.
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Control
    'Può essere modificata in Progettazione Control.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnalisiVerifiche_HprimoT))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkFAQ = New System.Windows.Forms.LinkLabel()
        Me.lblTestoSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblAnalisi = New DevComponents.DotNetBar.LabelX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblValore = New DevComponents.DotNetBar.LabelX()
        Me.lblLimite = New DevComponents.DotNetBar.LabelX()
        Me.LinkDettagli = New System.Windows.Forms.LinkLabel()
        Me.lblCalcola = New DevComponents.DotNetBar.LabelX()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.LinkFAQ, 0, 13)
        Me.tbl.Controls.Add(Me.lblTestoSoluzione, 0, 10)
        Me.tbl.Controls.Add(Me.lblAnalisi, 0, 3)
        Me.tbl.Controls.Add(Me.Line2, 0, 2)
        Me.tbl.Controls.Add(Me.lblValore, 0, 4)
        Me.tbl.Controls.Add(Me.lblLimite, 0, 6)
        Me.tbl.Controls.Add(Me.LinkDettagli, 0, 14)
        Me.tbl.Controls.Add(Me.lblCalcola, 0, 11)
        Me.tbl.Controls.Add(Me.PanelUI, 0, 1)
        Me.tbl.Controls.Add(Me.lblSoluzione, 0, 8)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 0)
        Me.tbl.Name = "tbl"
        '
        'LinkFAQ
        '
        Me.LinkFAQ.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkFAQ, "LinkFAQ")
        Me.LinkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkFAQ.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkFAQ.Name = "LinkFAQ"
        Me.LinkFAQ.TabStop = True
        Me.LinkFAQ.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lblTestoSoluzione
        '
        resources.ApplyResources(Me.lblTestoSoluzione, "lblTestoSoluzione")
        Me.lblTestoSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTestoSoluzione.Name = "lblTestoSoluzione"
        Me.lblTestoSoluzione.PaddingLeft = 10
        Me.lblTestoSoluzione.WordWrap = True
        '
        'lblAnalisi
        '
        Me.lblAnalisi.BackColor = System.Drawing.Color.White
        Me.lblAnalisi.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblAnalisi, "lblAnalisi")
        Me.lblAnalisi.ForeColor = System.Drawing.Color.White
        Me.lblAnalisi.Name = "lblAnalisi"
        Me.lblAnalisi.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'lblValore
        '
        resources.ApplyResources(Me.lblValore, "lblValore")
        Me.lblValore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblValore.Name = "lblValore"
        Me.lblValore.PaddingLeft = 10
        Me.lblValore.WordWrap = True
        '
        'lblLimite
        '
        resources.ApplyResources(Me.lblLimite, "lblLimite")
        Me.lblLimite.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLimite.Name = "lblLimite"
        Me.lblLimite.PaddingLeft = 10
        Me.lblLimite.WordWrap = True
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
        'lblCalcola
        '
        resources.ApplyResources(Me.lblCalcola, "lblCalcola")
        Me.lblCalcola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCalcola.Name = "lblCalcola"
        Me.lblCalcola.PaddingLeft = 7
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
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSoluzione
        '
        Me.lblSoluzione.BackColor = System.Drawing.Color.White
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
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.WordWrap = True
        '
        'ctrAnalisiVerifiche_HprimoT
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnalisiVerifiche_HprimoT"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.PanelUI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents LinkDettagli As LinkLabel
    Private WithEvents lblCalcola As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelUI As Panel
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblTestoSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblLimite As DevComponents.DotNetBar.LabelX
    Private WithEvents lblValore As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAnalisi As DevComponents.DotNetBar.LabelX
    Private WithEvents LinkFAQ As LinkLabel

End Class
End Namespace
