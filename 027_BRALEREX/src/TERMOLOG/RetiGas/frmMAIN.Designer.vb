Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAIN
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovo, btnApri, btnSalva, btnParametri, btnContatore, btnUtilizzatore, btnValvola, btnCurva, btnTubo, btnProprieta, btnCalcola, btnRelazione As ToolStripButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents CtrDatiGenerali1 As ctrDatiGenerali
    Friend WithEvents trvRisultati As TreeView
    Friend WithEvents NDrawingView1 As Nevron.Diagram.WinForm.NDrawingView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblStato As ToolStripStatusLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New ToolStrip()
        Me.btnNuovo = New ToolStripButton("Nuovo", My.Resources.apri_16)
        Me.btnApri = New ToolStripButton("Apri", My.Resources.apriechiudi)
        Me.btnSalva = New ToolStripButton("Salva", My.Resources.salva)
        Me.btnParametri = New ToolStripButton("Parametri", My.Resources.parametri_calcolo_24)
        Me.btnContatore = New ToolStripButton("Contatore", My.Resources.gas_24)
        Me.btnUtilizzatore = New ToolStripButton("Apparecchio", My.Resources.gas_24)
        Me.btnValvola = New ToolStripButton("Valvola", My.Resources.gas_24)
        Me.btnCurva = New ToolStripButton("Curva", My.Resources.gas_24)
        Me.btnTubo = New ToolStripButton("Tubo", My.Resources.tubo_24)
        Me.btnProprieta = New ToolStripButton("Proprietà", My.Resources.seleziona)
        Me.btnCalcola = New ToolStripButton("Calcola", My.Resources.parametri_calcolo_24)
        Me.btnRelazione = New ToolStripButton("Relazione", My.Resources.relazione_24)
        Me.SplitContainer1 = New SplitContainer()
        Me.CtrDatiGenerali1 = New ctrDatiGenerali()
        Me.trvRisultati = New TreeView()
        Me.NDrawingView1 = New Nevron.Diagram.WinForm.NDrawingView()
        Me.StatusStrip1 = New StatusStrip()
        Me.lblStato = New ToolStripStatusLabel()
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.btnNuovo, Me.btnApri, Me.btnSalva, New ToolStripSeparator(), Me.btnParametri, Me.btnContatore, Me.btnUtilizzatore, Me.btnValvola, Me.btnCurva, Me.btnTubo, Me.btnProprieta, New ToolStripSeparator(), Me.btnCalcola, Me.btnRelazione})
        Me.ToolStrip1.ImageScalingSize = New Size(16, 16)
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel1
        Me.CtrDatiGenerali1.Dock = DockStyle.Top
        Me.trvRisultati.Dock = DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvRisultati)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrDatiGenerali1)
        Me.NDrawingView1.Dock = DockStyle.Fill
        Me.SplitContainer1.Panel2.Controls.Add(Me.NDrawingView1)
        Me.StatusStrip1.Items.Add(Me.lblStato)
        Me.ClientSize = New Size(1100, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmMAIN"
        Me.Text = "TERMOLOG Reti Gas"
        Me.SplitContainer1.SplitterDistance = 360
    End Sub
End Class
End Namespace
