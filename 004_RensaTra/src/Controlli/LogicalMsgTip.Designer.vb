Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicalMsgTip
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicalMsgTip))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PanelBottoni = New System.Windows.Forms.Panel()
        Me.PicTip = New System.Windows.Forms.PictureBox()
        Me.ExpandableDettagli = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblDettagli = New System.Windows.Forms.TableLayoutPanel()
        Me.lblApprofondimento = New System.Windows.Forms.Label()
        Me.lblLink = New System.Windows.Forms.LinkLabel()
        Me.PicImmagine = New System.Windows.Forms.PictureBox()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelBottoni.SuspendLayout()
        CType(Me.PicTip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandableDettagli.SuspendLayout()
        Me.tblDettagli.SuspendLayout()
        CType(Me.PicImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'PanelBottoni
        '
        Me.PanelBottoni.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelBottoni.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.PanelBottoni, "PanelBottoni")
        Me.PanelBottoni.Name = "PanelBottoni"
        '
        'PicTip
        '
        Me.PicTip.Image = My.Resources.Resources.aiuto_ico_52
        resources.ApplyResources(Me.PicTip, "PicTip")
        Me.PicTip.Name = "PicTip"
        Me.tblMain.SetRowSpan(Me.PicTip, 2)
        Me.PicTip.TabStop = False
        '
        'ExpandableDettagli
        '
        resources.ApplyResources(Me.ExpandableDettagli, "ExpandableDettagli")
        Me.ExpandableDettagli.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandableDettagli.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.tblMain.SetColumnSpan(Me.ExpandableDettagli, 2)
        Me.ExpandableDettagli.Controls.Add(Me.tblDettagli)
        Me.ExpandableDettagli.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandableDettagli.Name = "ExpandableDettagli"
        Me.ExpandableDettagli.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDettagli.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableDettagli.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandableDettagli.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandableDettagli.Style.GradientAngle = 90
        Me.ExpandableDettagli.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDettagli.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableDettagli.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandableDettagli.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandableDettagli.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MetroAppForeground
        Me.ExpandableDettagli.TitleStyle.GradientAngle = 90
        '
        'tblDettagli
        '
        resources.ApplyResources(Me.tblDettagli, "tblDettagli")
        Me.tblDettagli.BackColor = System.Drawing.Color.Transparent
        Me.tblDettagli.Controls.Add(Me.lblApprofondimento, 0, 0)
        Me.tblDettagli.Controls.Add(Me.lblLink, 0, 1)
        Me.tblDettagli.Controls.Add(Me.PicImmagine, 0, 2)
        Me.tblDettagli.Name = "tblDettagli"
        '
        'lblApprofondimento
        '
        resources.ApplyResources(Me.lblApprofondimento, "lblApprofondimento")
        Me.lblApprofondimento.Name = "lblApprofondimento"
        '
        'lblLink
        '
        resources.ApplyResources(Me.lblLink, "lblLink")
        Me.lblLink.LinkColor = System.Drawing.Color.Black
        Me.lblLink.Name = "lblLink"
        Me.lblLink.TabStop = True
        '
        'PicImmagine
        '
        resources.ApplyResources(Me.PicImmagine, "PicImmagine")
        Me.PicImmagine.Name = "PicImmagine"
        Me.PicImmagine.TabStop = False
        '
        'tblMain
        '
        resources.ApplyResources(Me.tblMain, "tblMain")
        Me.tblMain.BackColor = System.Drawing.Color.Transparent
        Me.tblMain.Controls.Add(Me.lblDescrizione, 1, 1)
        Me.tblMain.Controls.Add(Me.ExpandableDettagli, 0, 2)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 0)
        Me.tblMain.Controls.Add(Me.PicTip, 0, 0)
        Me.tblMain.Name = "tblMain"
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.Name = "lblDescrizione"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'LogicalMsgTip
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.PanelBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogicalMsgTip"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.PanelBottoni.ResumeLayout(False)
        CType(Me.PicTip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandableDettagli.ResumeLayout(False)
        Me.ExpandableDettagli.PerformLayout()
        Me.tblDettagli.ResumeLayout(False)
        Me.tblDettagli.PerformLayout()
        CType(Me.PicImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents PanelBottoni As System.Windows.Forms.Panel
    Private WithEvents btnOK As System.Windows.Forms.Button
    Private WithEvents PicTip As System.Windows.Forms.PictureBox
    Private WithEvents ExpandableDettagli As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents lblDescrizione As System.Windows.Forms.Label
    Private WithEvents lblTitolo As System.Windows.Forms.Label
    Private WithEvents lblApprofondimento As System.Windows.Forms.Label
    Private WithEvents lblLink As System.Windows.Forms.LinkLabel
    Private WithEvents tblDettagli As System.Windows.Forms.TableLayoutPanel
    Private WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicImmagine As System.Windows.Forms.PictureBox
End Class
End Namespace
