Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_Contabilizzazione
    Inherits System.Windows.Forms.UserControl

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
        Me.gridFabbisogniEdificio = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkSemplificato = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.gridFabbisogniEdificio2018 = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ExpandablePanelEdificio = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.ExpandablePanelPerditeEdifici = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.gridPerdite = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.gridPerditeGenerali = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ExpandablePanelPerditeGenerali = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.gridFabbisogniEdificio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFabbisogniEdificio2018, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelEdificio.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExpandablePanelPerditeEdifici.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.gridPerdite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPerditeGenerali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelPerditeGenerali.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridFabbisogniEdificio
        '
        Me.gridFabbisogniEdificio.Location = New System.Drawing.Point(12, 12)
        Me.gridFabbisogniEdificio.Name = "gridFabbisogniEdificio"
        Me.gridFabbisogniEdificio.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridFabbisogniEdificio.ShowDisabledGridAsGray = True
        Me.gridFabbisogniEdificio.Size = New System.Drawing.Size(269, 120)
        Me.gridFabbisogniEdificio.SmartSizeBox = False
        Me.gridFabbisogniEdificio.TabIndex = 1
        Me.gridFabbisogniEdificio.Text = "GridControl1"
        Me.gridFabbisogniEdificio.UseRightToLeftCompatibleTextBox = True
        '
        'chkSemplificato
        '
        Me.chkSemplificato.AutoSize = True
        Me.chkSemplificato.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkSemplificato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSemplificato.Location = New System.Drawing.Point(12, 138)
        Me.chkSemplificato.Name = "chkSemplificato"
        Me.chkSemplificato.Size = New System.Drawing.Size(259, 16)
        Me.chkSemplificato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSemplificato.TabIndex = 0
        Me.chkSemplificato.Text = "Usa il metodo semplificato (solo per il servizio H)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.TERMOLOG.My.Resources.Resources.DISPERSIONI
        Me.PictureBox1.Location = New System.Drawing.Point(507, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 300)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'gridFabbisogniEdificio2018
        '
        Me.gridFabbisogniEdificio2018.Location = New System.Drawing.Point(12, 28)
        Me.gridFabbisogniEdificio2018.Name = "gridFabbisogniEdificio2018"
        Me.gridFabbisogniEdificio2018.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridFabbisogniEdificio2018.ShowDisabledGridAsGray = True
        Me.gridFabbisogniEdificio2018.Size = New System.Drawing.Size(768, 139)
        Me.gridFabbisogniEdificio2018.SmartSizeBox = False
        Me.gridFabbisogniEdificio2018.TabIndex = 33
        Me.gridFabbisogniEdificio2018.Text = "GridControl1"
        Me.gridFabbisogniEdificio2018.UseRightToLeftCompatibleTextBox = True
        Me.gridFabbisogniEdificio2018.Visible = False
        '
        'ExpandablePanelEdificio
        '
        Me.ExpandablePanelEdificio.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelEdificio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelEdificio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelEdificio.Controls.Add(Me.Panel2)
        Me.ExpandablePanelEdificio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelEdificio.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelEdificio.HideControlsWhenCollapsed = True
        Me.ExpandablePanelEdificio.Location = New System.Drawing.Point(10, 10)
        Me.ExpandablePanelEdificio.Name = "ExpandablePanelEdificio"
        Me.ExpandablePanelEdificio.Size = New System.Drawing.Size(749, 351)
        '
        '
        '
        Me.ExpandablePanelEdificio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEdificio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEdificio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelEdificio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelEdificio.Style.GradientAngle = 90
        Me.ExpandablePanelEdificio.TabIndex = 34
        '
        '
        '
        Me.ExpandablePanelEdificio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEdificio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEdificio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelEdificio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelEdificio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelEdificio.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelEdificio.TitleText = "Consumo involontario servizio H"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.gridFabbisogniEdificio2018)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.chkSemplificato)
        Me.Panel2.Controls.Add(Me.gridFabbisogniEdificio)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel2.Size = New System.Drawing.Size(749, 325)
        Me.Panel2.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(550, 13)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Scegliere l'opzione 'semplificato' per calcolare il consumo involontario in base a" & _
            "l prospetto 7 della UNI 10200:2018."
        '
        'ExpandablePanelPerditeEdifici
        '
        Me.ExpandablePanelPerditeEdifici.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelPerditeEdifici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPerditeEdifici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPerditeEdifici.Controls.Add(Me.Panel1)
        Me.ExpandablePanelPerditeEdifici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPerditeEdifici.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPerditeEdifici.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPerditeEdifici.Location = New System.Drawing.Point(10, 361)
        Me.ExpandablePanelPerditeEdifici.Name = "ExpandablePanelPerditeEdifici"
        Me.ExpandablePanelPerditeEdifici.Size = New System.Drawing.Size(749, 191)
        '
        '
        '
        Me.ExpandablePanelPerditeEdifici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerditeEdifici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerditeEdifici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPerditeEdifici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPerditeEdifici.Style.GradientAngle = 90
        Me.ExpandablePanelPerditeEdifici.TabIndex = 34
        '
        '
        '
        Me.ExpandablePanelPerditeEdifici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerditeEdifici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerditeEdifici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPerditeEdifici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPerditeEdifici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPerditeEdifici.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPerditeEdifici.TitleText = "Perdite singoli edifici"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.gridPerdite)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(749, 165)
        Me.Panel1.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(676, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Inserire per ogni edificio le perdite della distribuzione esterna e interna . Son" & _
            "o escluse dalla distribuzione esterna le perdite dei tratti comuni."
        '
        'gridPerdite
        '
        Me.gridPerdite.Location = New System.Drawing.Point(12, 32)
        Me.gridPerdite.Name = "gridPerdite"
        Me.gridPerdite.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridPerdite.ShowDisabledGridAsGray = True
        Me.gridPerdite.Size = New System.Drawing.Size(752, 120)
        Me.gridPerdite.SmartSizeBox = False
        Me.gridPerdite.TabIndex = 34
        Me.gridPerdite.Text = "GridControl1"
        Me.gridPerdite.UseRightToLeftCompatibleTextBox = True
        '
        'gridPerditeGenerali
        '
        Me.gridPerditeGenerali.Location = New System.Drawing.Point(12, 33)
        Me.gridPerditeGenerali.Name = "gridPerditeGenerali"
        Me.gridPerditeGenerali.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridPerditeGenerali.ShowDisabledGridAsGray = True
        Me.gridPerditeGenerali.Size = New System.Drawing.Size(600, 120)
        Me.gridPerditeGenerali.SmartSizeBox = False
        Me.gridPerditeGenerali.TabIndex = 35
        Me.gridPerditeGenerali.Text = "GridControl1"
        Me.gridPerditeGenerali.UseRightToLeftCompatibleTextBox = True
        '
        'ExpandablePanelPerditeGenerali
        '
        Me.ExpandablePanelPerditeGenerali.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelPerditeGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPerditeGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPerditeGenerali.Controls.Add(Me.Panel3)
        Me.ExpandablePanelPerditeGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPerditeGenerali.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPerditeGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPerditeGenerali.Location = New System.Drawing.Point(10, 552)
        Me.ExpandablePanelPerditeGenerali.Name = "ExpandablePanelPerditeGenerali"
        Me.ExpandablePanelPerditeGenerali.Size = New System.Drawing.Size(749, 436)
        '
        '
        '
        Me.ExpandablePanelPerditeGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerditeGenerali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerditeGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPerditeGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPerditeGenerali.Style.GradientAngle = 90
        Me.ExpandablePanelPerditeGenerali.TabIndex = 41
        '
        '
        '
        Me.ExpandablePanelPerditeGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerditeGenerali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerditeGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPerditeGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPerditeGenerali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPerditeGenerali.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPerditeGenerali.TitleText = "Perdite generali"
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.gridPerditeGenerali)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel3.Size = New System.Drawing.Size(749, 410)
        Me.Panel3.TabIndex = 4
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.TERMOLOG.My.Resources.Resources.flat_ripartizione3
        Me.PictureBox2.Location = New System.Drawing.Point(12, 159)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(651, 238)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 48
        Me.PictureBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(474, 13)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Inserire le perdite suddivise per servizio dei tratti di distribuzione comune, pr" & _
            "imaria e di accumulo. "
        '
        'ctrContabilizzazione_Contabilizzazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelPerditeGenerali)
        Me.Controls.Add(Me.ExpandablePanelPerditeEdifici)
        Me.Controls.Add(Me.ExpandablePanelEdificio)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrContabilizzazione_Contabilizzazione"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(769, 765)
        CType(Me.gridFabbisogniEdificio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFabbisogniEdificio2018, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelEdificio.ResumeLayout(False)
        Me.ExpandablePanelEdificio.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ExpandablePanelPerditeEdifici.ResumeLayout(False)
        Me.ExpandablePanelPerditeEdifici.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridPerdite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPerditeGenerali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelPerditeGenerali.ResumeLayout(False)
        Me.ExpandablePanelPerditeGenerali.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridFabbisogniEdificio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkSemplificato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gridFabbisogniEdificio2018 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ExpandablePanelEdificio As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelPerditeEdifici As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents gridPerdite As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents gridPerditeGenerali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ExpandablePanelPerditeGenerali As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
End Namespace
