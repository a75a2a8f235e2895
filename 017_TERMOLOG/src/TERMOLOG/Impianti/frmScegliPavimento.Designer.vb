Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScegliPavimento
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScegliPavimento))
        Dim DrawOpacaEnh2 As TERMOLOG.Archivi.Draw.DrawOpacaEnh = New TERMOLOG.Archivi.Draw.DrawOpacaEnh()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelOPaca = New System.Windows.Forms.Panel()
        Me.PanelProfondita = New System.Windows.Forms.Panel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CtrElencoStrutture1 = New TERMOLOG.Archivi.ctrElencoStrutture()
        Me.CtrDisegnoOpaca1 = New TERMOLOG.Archivi.ctrDisegnoOpaca()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelOPaca.SuspendLayout()
        Me.PanelProfondita.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'PanelOPaca
        '
        Me.PanelOPaca.Controls.Add(Me.CtrDisegnoOpaca1)
        Me.PanelOPaca.Controls.Add(Me.PanelProfondita)
        resources.ApplyResources(Me.PanelOPaca, "PanelOPaca")
        Me.PanelOPaca.Name = "PanelOPaca"
        '
        'PanelProfondita
        '
        Me.PanelProfondita.Controls.Add(Me.NumericUpDown1)
        Me.PanelProfondita.Controls.Add(Me.Label2)
        Me.PanelProfondita.Controls.Add(Me.lblNome)
        Me.PanelProfondita.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelProfondita, "PanelProfondita")
        Me.PanelProfondita.Name = "PanelProfondita"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblNome
        '
        Me.lblNome.AutoEllipsis = True
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrElencoStrutture1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelOPaca)
        '
        'CtrElencoStrutture1
        '
        Me.CtrElencoStrutture1.CosaMostro = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
        resources.ApplyResources(Me.CtrElencoStrutture1, "CtrElencoStrutture1")
        Me.CtrElencoStrutture1.IDMateriale = 0
        Me.CtrElencoStrutture1.Name = "CtrElencoStrutture1"
        Me.CtrElencoStrutture1.nomeDB = Nothing
        Me.CtrElencoStrutture1.Ordine = TERMOLOG.Archivi.ctrElencoStrutture.E_ORDINE.Alfabetico
        '
        'CtrDisegnoOpaca1
        '
        Me.CtrDisegnoOpaca1.AllowDrop = True
        Me.CtrDisegnoOpaca1.BackColor = System.Drawing.Color.White
        Me.CtrDisegnoOpaca1.Bordo = False
        Me.CtrDisegnoOpaca1.DiametroTubi = 12.0!
        Me.CtrDisegnoOpaca1.DisegnaTubi = False
        resources.ApplyResources(Me.CtrDisegnoOpaca1, "CtrDisegnoOpaca1")
        Me.CtrDisegnoOpaca1.Modificato = False
        Me.CtrDisegnoOpaca1.Name = "CtrDisegnoOpaca1"
        Me.CtrDisegnoOpaca1.PassoTubi = 20.0!
        Me.CtrDisegnoOpaca1.ProfonditàTubiInmm = 100.0!
        Me.CtrDisegnoOpaca1.QuotaTubi = False
        DrawOpacaEnh2.BoxDisegno = New System.Drawing.Rectangle(0, 0, 0, 0)
        DrawOpacaEnh2.Colore = System.Drawing.Color.Black
        DrawOpacaEnh2.DiametroTubi = 12.0!
        DrawOpacaEnh2.Distanziatore = False
        DrawOpacaEnh2.DrawFreccia = False
        DrawOpacaEnh2.DrawTubi = False
        DrawOpacaEnh2.Dx = 0!
        DrawOpacaEnh2.dy = 0!
        DrawOpacaEnh2.EvidenzaStratoNumero = 0
        DrawOpacaEnh2.Ghost = False
        DrawOpacaEnh2.Legenda = False
        DrawOpacaEnh2.LegendaConLettere = False
        DrawOpacaEnh2.ListOfX = CType(resources.GetObject("DrawOpacaEnh2.ListOfX"), System.Collections.Generic.List(Of Single))
        DrawOpacaEnh2.ListOfY = CType(resources.GetObject("DrawOpacaEnh2.ListOfY"), System.Collections.Generic.List(Of Single))
        DrawOpacaEnh2.NoFill = False
        DrawOpacaEnh2.NumeraStrati = False
        DrawOpacaEnh2.OverRideColor = False
        DrawOpacaEnh2.PassoTubi = 75.0!
        DrawOpacaEnh2.ProfonditàTubi = 0!
        DrawOpacaEnh2.QuotaTubi = False
        DrawOpacaEnh2.RettangoloSuStratoNumero = 0
        DrawOpacaEnh2.ScalaAgg = 0!
        DrawOpacaEnh2.ScalaPlot = 0!
        DrawOpacaEnh2.smoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        DrawOpacaEnh2.Struttura = Nothing
        DrawOpacaEnh2.Titolo = False
        Me.CtrDisegnoOpaca1.StrutturaInDisegno = DrawOpacaEnh2
        '
        'frmScegliPavimento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScegliPavimento"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelOPaca.ResumeLayout(False)
        Me.PanelProfondita.ResumeLayout(False)
        Me.PanelProfondita.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CtrDisegnoOpaca1 As TERMOLOG.Archivi.ctrDisegnoOpaca
    Friend WithEvents CtrElencoStrutture1 As TERMOLOG.Archivi.ctrElencoStrutture
    Friend WithEvents PanelOPaca As System.Windows.Forms.Panel
    Friend WithEvents PanelProfondita As System.Windows.Forms.Panel
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblNome As System.Windows.Forms.Label

End Class
End Namespace
