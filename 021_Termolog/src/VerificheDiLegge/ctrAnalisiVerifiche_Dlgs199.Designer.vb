Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnalisiVerifiche_Dlgs199
    Inherits Termolog.VerificheDiLegge.ctrAnalisiVerifiche_Base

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnalisiVerifiche_Dlgs199))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnalisi = New DevComponents.DotNetBar.LabelX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTipo = New System.Windows.Forms.Panel()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSeleziona = New DevComponents.DotNetBar.LabelX()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTestoSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        Me.PanelTipo.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblAnalisi, 0, 4)
        Me.tbl.Controls.Add(Me.Line2, 0, 3)
        Me.tbl.Controls.Add(Me.PanelTipo, 0, 2)
        Me.tbl.Controls.Add(Me.lblSeleziona, 0, 0)
        Me.tbl.Controls.Add(Me.PanelUI, 0, 1)
        Me.tbl.Controls.Add(Me.lblTestoSoluzione, 0, 9)
        Me.tbl.Controls.Add(Me.lblSoluzione, 0, 7)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 5)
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
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'PanelTipo
        '
        resources.ApplyResources(Me.PanelTipo, "PanelTipo")
        Me.PanelTipo.Controls.Add(Me.cmbTipo)
        Me.PanelTipo.Name = "PanelTipo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        '
        'lblSeleziona
        '
        resources.ApplyResources(Me.lblSeleziona, "lblSeleziona")
        '
        '
        '
        Me.lblSeleziona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSeleziona.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSeleziona.Name = "lblSeleziona"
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
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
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
        Me.lblSoluzione.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblSoluzione.BackgroundStyle.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblSoluzione.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblSoluzione.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblSoluzione.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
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
        'ctrAnalisiVerifiche_Dlgs199
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnalisiVerifiche_Dlgs199"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.PanelTipo.ResumeLayout(False)
        Me.PanelUI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblAnalisi As DevComponents.DotNetBar.LabelX
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents PanelTipo As System.Windows.Forms.Panel
    Private WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblSeleziona As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelUI As System.Windows.Forms.Panel
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblTestoSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
End Class
End Namespace
