<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHomeDiagnosi
    Inherits System.Windows.Forms.UserControl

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrHomeDiagnosi))
        Me.txtSV = New System.Windows.Forms.Label()
        Me.txtV = New System.Windows.Forms.Label()
        Me.txtSu = New System.Windows.Forms.Label()
        Me.lblSV = New System.Windows.Forms.Label()
        Me.lblV = New System.Windows.Forms.Label()
        Me.lblSu = New System.Windows.Forms.Label()
        Me.PanelHome_Dati = New System.Windows.Forms.Panel()
        Me.CtrImmagine1 = New Termolog.Archivi.ctrImmagine()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtdescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New System.Windows.Forms.Label()
        Me.txtComune = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelHome_Dati.SuspendLayout()
        Me.ExpandablePanelDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSV
        '
        resources.ApplyResources(Me.txtSV, "txtSV")
        Me.txtSV.Name = "txtSV"
        '
        'txtV
        '
        resources.ApplyResources(Me.txtV, "txtV")
        Me.txtV.Name = "txtV"
        '
        'txtSu
        '
        resources.ApplyResources(Me.txtSu, "txtSu")
        Me.txtSu.Name = "txtSu"
        '
        'lblSV
        '
        resources.ApplyResources(Me.lblSV, "lblSV")
        Me.lblSV.Name = "lblSV"
        '
        'lblV
        '
        resources.ApplyResources(Me.lblV, "lblV")
        Me.lblV.Name = "lblV"
        '
        'lblSu
        '
        resources.ApplyResources(Me.lblSu, "lblSu")
        Me.lblSu.Name = "lblSu"
        '
        'PanelHome_Dati
        '
        Me.PanelHome_Dati.BackColor = System.Drawing.Color.Transparent
        Me.PanelHome_Dati.Controls.Add(Me.CtrImmagine1)
        Me.PanelHome_Dati.Controls.Add(Me.Label1)
        Me.PanelHome_Dati.Controls.Add(Me.Panel1)
        Me.PanelHome_Dati.Controls.Add(Me.txtdescrizione)
        Me.PanelHome_Dati.Controls.Add(Me.txtSV)
        Me.PanelHome_Dati.Controls.Add(Me.txtIndirizzo)
        Me.PanelHome_Dati.Controls.Add(Me.txtV)
        Me.PanelHome_Dati.Controls.Add(Me.txtComune)
        Me.PanelHome_Dati.Controls.Add(Me.txtSu)
        Me.PanelHome_Dati.Controls.Add(Me.lblSV)
        Me.PanelHome_Dati.Controls.Add(Me.lblIndirizzo)
        Me.PanelHome_Dati.Controls.Add(Me.lblV)
        Me.PanelHome_Dati.Controls.Add(Me.lblComune)
        Me.PanelHome_Dati.Controls.Add(Me.lblSu)
        resources.ApplyResources(Me.PanelHome_Dati, "PanelHome_Dati")
        Me.PanelHome_Dati.Name = "PanelHome_Dati"
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        resources.ApplyResources(Me.CtrImmagine1, "CtrImmagine1")
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.dati_generali_FLAT
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'txtdescrizione
        '
        Me.txtdescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtdescrizione.Border.Class = "TextBoxBorder"
        Me.txtdescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtdescrizione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtdescrizione, "txtdescrizione")
        Me.txtdescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtdescrizione.Name = "txtdescrizione"
        Me.txtdescrizione.PreventEnterBeep = True
        '
        '
        '
        Me.txtdescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtIndirizzo
        '
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        '
        'txtComune
        '
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'lblComune
        '
        resources.ApplyResources(Me.lblComune, "lblComune")
        Me.lblComune.Name = "lblComune"
        '
        'ExpandablePanelDati
        '
        Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDati.Controls.Add(Me.PanelHome_Dati)
        Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDati, "ExpandablePanelDati")
        Me.ExpandablePanelDati.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
        Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDati.Style.GradientAngle = 90
        Me.ExpandablePanelDati.TitleHeight = 20
        Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
        '
        'ctrHomeDiagnosi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelDati)
        Me.Name = "ctrHomeDiagnosi"
        Me.PanelHome_Dati.ResumeLayout(False)
        Me.PanelHome_Dati.PerformLayout()
        Me.ExpandablePanelDati.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblSV As Label
    Private WithEvents lblV As Label
    Private WithEvents lblSu As Label
    Private WithEvents txtIndirizzo As Label
    Private WithEvents txtComune As Label
    Private WithEvents lblIndirizzo As Label
    Private WithEvents lblComune As Label
    Private WithEvents txtSV As Label
    Private WithEvents txtV As Label
    Private WithEvents txtSu As Label
    Private WithEvents PanelHome_Dati As Panel
    Private WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtdescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents CtrImmagine1 As Archivi.ctrImmagine
End Class
