Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalisiVerifiche
    Inherits System.Windows.Forms.Form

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
    'È possibile modificarla in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalisiVerifiche))
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tipTitolo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelPulsanti = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMyTutor = New LogicalTool.gAIa.ButtonTutor(Me.components)
        Me.btnHoCapito = New LogicalTool.gAIa.ButtonHoCapito(Me.components)
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.symbolText = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.symbolImg = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelElementi = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTitolo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTitolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPulsanti.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelElementi.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.PictureBox1)
        Me.PanelTitolo.Controls.Add(Me.tipTitolo)
        Me.PanelTitolo.Controls.Add(Me.Line2)
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'tipTitolo
        '
        Me.tipTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTitolo, "tipTitolo")
        Me.tipTitolo.Name = "tipTitolo"
        Me.tipTitolo.TabStop = False
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Red
        Me.Line2.Name = "Line2"
        Me.Line2.Thickness = 3
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitolo.Name = "lblTitolo"
        '
        'PanelPulsanti
        '
        Me.PanelPulsanti.Controls.Add(Me.tblPulsanti)
        resources.ApplyResources(Me.PanelPulsanti, "PanelPulsanti")
        Me.PanelPulsanti.Name = "PanelPulsanti"
        '
        'tblPulsanti
        '
        resources.ApplyResources(Me.tblPulsanti, "tblPulsanti")
        Me.tblPulsanti.Controls.Add(Me.btnMyTutor, 1, 1)
        Me.tblPulsanti.Controls.Add(Me.btnHoCapito, 3, 1)
        Me.tblPulsanti.Controls.Add(Me.Line1, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.Panel1, 0, 1)
        Me.tblPulsanti.Name = "tblPulsanti"
        '
        'btnMyTutor
        '
        Me.btnMyTutor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMyTutor.BackColor = System.Drawing.Color.White
        Me.btnMyTutor.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnMyTutor, "btnMyTutor")
        Me.btnMyTutor.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnMyTutor.FlatAppearance.BorderSize = 2
        Me.btnMyTutor.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnMyTutor.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnMyTutor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnMyTutor.Name = "btnMyTutor"
        Me.btnMyTutor.UseVisualStyleBackColor = False
        '
        'btnHoCapito
        '
        Me.btnHoCapito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHoCapito.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnHoCapito.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnHoCapito, "btnHoCapito")
        Me.btnHoCapito.Name = "btnHoCapito"
        '
        'Line1
        '
        Me.tblPulsanti.SetColumnSpan(Me.Line1, 4)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.symbolText)
        Me.Panel1.Controls.Add(Me.symbolImg)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'symbolText
        '
        Me.symbolText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.symbolText.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.symbolText, "symbolText")
        Me.symbolText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.symbolText.Name = "symbolText"
        Me.symbolText.Symbol = "57677"
        Me.symbolText.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.symbolText, resources.GetString("symbolText.ToolTip"))
        '
        'symbolImg
        '
        Me.symbolImg.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.symbolImg.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.symbolImg, "symbolImg")
        Me.symbolImg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.symbolImg.Name = "symbolImg"
        Me.symbolImg.Symbol = "58379"
        Me.symbolImg.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.symbolImg, resources.GetString("symbolImg.ToolTip"))
        '
        'PanelElementi
        '
        resources.ApplyResources(Me.PanelElementi, "PanelElementi")
        Me.PanelElementi.Controls.Add(Me.Label1)
        Me.PanelElementi.Controls.Add(Me.lblNote)
        Me.PanelElementi.Name = "PanelElementi"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNote.Name = "lblNote"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.Symbol = "    "
        Me.btnAvanti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'frmAnalisiVerifiche
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.PanelElementi)
        Me.Controls.Add(Me.PanelPulsanti)
        Me.Controls.Add(Me.PanelTitolo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnalisiVerifiche"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTitolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPulsanti.ResumeLayout(False)
        Me.PanelPulsanti.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelElementi.ResumeLayout(False)
        Me.PanelElementi.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents PanelTitolo As System.Windows.Forms.Panel
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblTitolo As System.Windows.Forms.Label
    Private WithEvents PanelPulsanti As System.Windows.Forms.Panel
    Private WithEvents PanelElementi As System.Windows.Forms.Panel
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents tipTitolo As RensaTra.Controlli.LogicalTipBox
    Private WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents symbolText As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents symbolImg As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ToolTip1 As ToolTip
    Private WithEvents btnHoCapito As LogicalTool.gAIa.ButtonHoCapito
    Private WithEvents btnMyTutor As LogicalTool.gAIa.ButtonTutor
End Class
End Namespace
