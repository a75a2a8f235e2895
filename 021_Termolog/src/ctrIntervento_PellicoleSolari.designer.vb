<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIntervento_PellicoleSolari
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelPellicole = New System.Windows.Forms.Panel()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.chkSmorzamentoPellicole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkFissoPellicole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSmorzamentoPellicole = New RensaTra.Controlli.LogicalTextBox()
        Me.txtgglnPellicole = New RensaTra.Controlli.LogicalTextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.PanelPellicole_Estensione = New System.Windows.Forms.Panel()
        Me.ListViewSerramentiPellicole = New System.Windows.Forms.ListView()
        Me.chkPellicoleTutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.PanelPellicole.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelPellicole_Estensione.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPellicole
        '
        Me.PanelPellicole.AutoSize = True
        Me.PanelPellicole.Controls.Add(Me.PanelBottom)
        Me.PanelPellicole.Controls.Add(Me.PanelPellicole_Estensione)
        Me.PanelPellicole.Controls.Add(Me.PanelTop)
        Me.PanelPellicole.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPellicole.Location = New System.Drawing.Point(0, 0)
        Me.PanelPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelPellicole.Name = "PanelPellicole"
        Me.PanelPellicole.Size = New System.Drawing.Size(927, 359)
        Me.PanelPellicole.TabIndex = 21
        '
        'PanelBottom
        '
        Me.PanelBottom.AutoSize = True
        Me.PanelBottom.Controls.Add(Me.chkSmorzamentoPellicole)
        Me.PanelBottom.Controls.Add(Me.chkFissoPellicole)
        Me.PanelBottom.Controls.Add(Me.txtSmorzamentoPellicole)
        Me.PanelBottom.Controls.Add(Me.txtgglnPellicole)
        Me.PanelBottom.Controls.Add(Me.Label48)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBottom.Location = New System.Drawing.Point(0, 286)
        Me.PanelBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(927, 73)
        Me.PanelBottom.TabIndex = 22
        '
        'chkSmorzamentoPellicole
        '
        Me.chkSmorzamentoPellicole.AutoSize = True
        '
        '
        '
        Me.chkSmorzamentoPellicole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSmorzamentoPellicole.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSmorzamentoPellicole.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSmorzamentoPellicole.Location = New System.Drawing.Point(30, 13)
        Me.chkSmorzamentoPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSmorzamentoPellicole.Name = "chkSmorzamentoPellicole"
        Me.chkSmorzamentoPellicole.Size = New System.Drawing.Size(451, 20)
        Me.chkSmorzamentoPellicole.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkSmorzamentoPellicole.TabIndex = 12
        Me.chkSmorzamentoPellicole.Text = "Applica uno smorzamento percentuale alla trasmittanza di energia solare"
        '
        'chkFissoPellicole
        '
        Me.chkFissoPellicole.AutoSize = True
        '
        '
        '
        Me.chkFissoPellicole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFissoPellicole.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkFissoPellicole.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFissoPellicole.Location = New System.Drawing.Point(30, 46)
        Me.chkFissoPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFissoPellicole.Name = "chkFissoPellicole"
        Me.chkFissoPellicole.Size = New System.Drawing.Size(379, 20)
        Me.chkFissoPellicole.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkFissoPellicole.TabIndex = 13
        Me.chkFissoPellicole.Text = "Applica il valore fisso di trasmittanza di energia solare [ggl,n]"
        '
        'txtSmorzamentoPellicole
        '
        Me.txtSmorzamentoPellicole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSmorzamentoPellicole.Location = New System.Drawing.Point(487, 11)
        Me.txtSmorzamentoPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSmorzamentoPellicole.Name = "txtSmorzamentoPellicole"
        Me.txtSmorzamentoPellicole.Size = New System.Drawing.Size(70, 25)
        Me.txtSmorzamentoPellicole.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtSmorzamentoPellicole.TabIndex = 14
        Me.txtSmorzamentoPellicole.Text = "0"
        Me.txtSmorzamentoPellicole.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmorzamentoPellicole.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondamentoNumeroDecimali
        Me.txtSmorzamentoPellicole.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSmorzamentoPellicole.ValoreMaxValidazione = 0R
        Me.txtSmorzamentoPellicole.ValoreMinValidazione = 0R
        '
        'txtgglnPellicole
        '
        Me.txtgglnPellicole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtgglnPellicole.Location = New System.Drawing.Point(487, 44)
        Me.txtgglnPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtgglnPellicole.Name = "txtgglnPellicole"
        Me.txtgglnPellicole.Size = New System.Drawing.Size(70, 25)
        Me.txtgglnPellicole.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtgglnPellicole.TabIndex = 18
        Me.txtgglnPellicole.Text = "0"
        Me.txtgglnPellicole.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtgglnPellicole.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondamentoNumeroDecimali
        Me.txtgglnPellicole.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtgglnPellicole.ValoreMaxValidazione = 0R
        Me.txtgglnPellicole.ValoreMinValidazione = 0R
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(565, 14)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(20, 19)
        Me.Label48.TabIndex = 17
        Me.Label48.Text = "%"
        '
        'PanelPellicole_Estensione
        '
        Me.PanelPellicole_Estensione.AutoSize = True
        Me.PanelPellicole_Estensione.Controls.Add(Me.ListViewSerramentiPellicole)
        Me.PanelPellicole_Estensione.Controls.Add(Me.chkPellicoleTutte)
        Me.PanelPellicole_Estensione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPellicole_Estensione.Location = New System.Drawing.Point(0, 33)
        Me.PanelPellicole_Estensione.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelPellicole_Estensione.Name = "PanelPellicole_Estensione"
        Me.PanelPellicole_Estensione.Size = New System.Drawing.Size(927, 253)
        Me.PanelPellicole_Estensione.TabIndex = 20
        '
        'ListViewSerramentiPellicole
        '
        Me.ListViewSerramentiPellicole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewSerramentiPellicole.HideSelection = False
        Me.ListViewSerramentiPellicole.Location = New System.Drawing.Point(31, 41)
        Me.ListViewSerramentiPellicole.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewSerramentiPellicole.Name = "ListViewSerramentiPellicole"
        Me.ListViewSerramentiPellicole.Size = New System.Drawing.Size(879, 208)
        Me.ListViewSerramentiPellicole.TabIndex = 560
        Me.ListViewSerramentiPellicole.UseCompatibleStateImageBehavior = False
        Me.ListViewSerramentiPellicole.Visible = False
        '
        'chkPellicoleTutte
        '
        Me.chkPellicoleTutte.AutoSize = True
        '
        '
        '
        Me.chkPellicoleTutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPellicoleTutte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPellicoleTutte.Location = New System.Drawing.Point(33, 12)
        Me.chkPellicoleTutte.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkPellicoleTutte.Name = "chkPellicoleTutte"
        Me.chkPellicoleTutte.Size = New System.Drawing.Size(272, 20)
        Me.chkPellicoleTutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkPellicoleTutte.TabIndex = 559
        Me.chkPellicoleTutte.Text = "L'intervento è applicato a tutti i serramenti"
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.Controls.Add(Me.LabelX5)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(927, 33)
        Me.PanelTop.TabIndex = 21
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX5.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX5.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.LabelX5.Location = New System.Drawing.Point(0, 0)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.PaddingBottom = 1
        Me.LabelX5.PaddingLeft = 20
        Me.LabelX5.Size = New System.Drawing.Size(927, 33)
        Me.LabelX5.TabIndex = 566
        Me.LabelX5.Text = "Installazione di pellicole solari"
        '
        'ctrIntervento_PellicoleSolari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.PanelPellicole)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrIntervento_PellicoleSolari"
        Me.Size = New System.Drawing.Size(927, 364)
        Me.PanelPellicole.ResumeLayout(False)
        Me.PanelPellicole.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.PanelPellicole_Estensione.ResumeLayout(False)
        Me.PanelPellicole_Estensione.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelPellicole As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents chkSmorzamentoPellicole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkFissoPellicole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtSmorzamentoPellicole As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtgglnPellicole As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Private WithEvents PanelPellicole_Estensione As System.Windows.Forms.Panel
    Friend WithEvents ListViewSerramentiPellicole As System.Windows.Forms.ListView
    Friend WithEvents chkPellicoleTutte As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
End Class
