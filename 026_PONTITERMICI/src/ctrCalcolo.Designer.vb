' The FEM panel's layout (its designer file is not in the part): the viewport filling the panel, the results grid
' docked at the right, and the progress box (label, bar and cancel button) over the viewport while a calculation runs;
' the hidden text control Stampa writes the report into.
Partial Public Class ctrCalcolo

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ViewportLayout1 = New devDept.Eyeshot.Model()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.gridRis = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.textControl1 = New TXTextControl.TextControl()
        Me.PanelProgress.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelProgress
        '
        Me.PanelProgress.BackColor = System.Drawing.Color.White
        Me.PanelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelProgress.Controls.Add(Me.Button1)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        Me.PanelProgress.Controls.Add(Me.lblProgress)
        Me.PanelProgress.Size = New System.Drawing.Size(400, 90)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(10, 8)
        Me.lblProgress.Size = New System.Drawing.Size(378, 20)
        Me.lblProgress.Name = "lblProgress"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 32)
        Me.ProgressBar1.Size = New System.Drawing.Size(378, 18)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(298, 56)
        Me.Button1.Size = New System.Drawing.Size(90, 26)
        Me.Button1.Text = "Annulla"
        Me.Button1.Name = "Button1"
        '
        'ViewportLayout1
        '
        Me.ViewportLayout1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewportLayout1.Name = "ViewportLayout1"
        '
        'PanelRisultati
        '
        Me.PanelRisultati.Controls.Add(Me.gridRis)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRisultati.Width = 360
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'gridRis
        '
        Me.gridRis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridRis.Name = "gridRis"
        '
        'textControl1
        '
        Me.textControl1.Size = New System.Drawing.Size(400, 300)
        Me.textControl1.Name = "textControl1"
        Me.textControl1.Visible = False
        '
        'ctrCalcolo
        '
        Me.Controls.Add(Me.textControl1)
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.ViewportLayout1)
        Me.Controls.Add(Me.PanelRisultati)
        Me.Name = "ctrCalcolo"
        Me.Size = New System.Drawing.Size(900, 600)
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
