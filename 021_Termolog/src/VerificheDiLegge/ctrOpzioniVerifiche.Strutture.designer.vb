Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioniVerifiche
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioniVerifiche))
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelElementi = New System.Windows.Forms.Panel()
        Me.PanelPulsanti = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPallini = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelPulsanti.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitolo.Name = "lblTitolo"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.SymbolBox1)
        Me.PanelTitolo.Controls.Add(Me.Line2)
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.ForeColor = System.Drawing.Color.OliveDrab
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = "58669"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.OliveDrab
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.SymbolSize = 18.0!
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'PanelElementi
        '
        resources.ApplyResources(Me.PanelElementi, "PanelElementi")
        Me.PanelElementi.Name = "PanelElementi"
        '
        'PanelPulsanti
        '
        resources.ApplyResources(Me.PanelPulsanti, "PanelPulsanti")
        Me.PanelPulsanti.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelPulsanti.Name = "PanelPulsanti"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPallini, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010BlackWithOrangeMouseOver
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010BlackWithOrangeMouseOver
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnAvanti.Symbol = ""
        Me.btnAvanti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'PanelPallini
        '
        resources.ApplyResources(Me.PanelPallini, "PanelPallini")
        Me.PanelPallini.Name = "PanelPallini"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'frmOpzioniVerifiche
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelElementi)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Controls.Add(Me.PanelPulsanti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioniVerifiche"
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelPulsanti.ResumeLayout(False)
        Me.PanelPulsanti.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents PanelTitolo As Panel
    Private WithEvents PanelElementi As Panel
    Private WithEvents PanelPulsanti As Panel
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblTitolo As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelPallini As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
End Namespace
