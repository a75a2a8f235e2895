<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati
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
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnConfronta_Analizza = New DevComponents.DotNetBar.ButtonX()
        Me.btnConfronta_Nuovo = New DevComponents.DotNetBar.ButtonX()
        Me.CtrRaccomandazioni1 = New SOSTENIBILITA.ctrRaccomandazioni()
        Me.CtrRisultati_Illuminazione1 = New SOSTENIBILITA.ctrRisultati_Illuminazione()
        Me.CtrRisultati_Colonnine1 = New SOSTENIBILITA.ctrRisultati_Colonnine()
        Me.CtrRisultati_SolareFv1 = New SOSTENIBILITA.ctrRisultati_SolareFv()
        Me.CtrRisultati_SolareTh1 = New SOSTENIBILITA.ctrRisultati_SolareTh()
        Me.CtrRisultati_TettoVerde1 = New SOSTENIBILITA.ctrRisultati_TettoVerde()
        Me.CtrRisultati_PareteVentilata1 = New SOSTENIBILITA.ctrRisultati_PareteVentilata()
        Me.CtrRisultati_Geotermica1 = New SOSTENIBILITA.ctrRisultati_Geotermica()
        Me.CtrRisultati_Consumi1 = New SOSTENIBILITA.ctrRisultati_Consumi()
        Me.CtrRisultati_Fabbisogni1 = New SOSTENIBILITA.ctrRisultati_Edificio()
        Me.CtrRisultati_ImpattoAmbientale1 = New SOSTENIBILITA.ctrRisultati_ImpattoAmbientale()
        Me.CtrRisultati_Geometria1 = New SOSTENIBILITA.ctrRisultati_Superfici()
        Me.CtrRisultati_Interventi_Costi1 = New SOSTENIBILITA.ctrRisultati_Interventi_Costi()
        Me.CtrRisultati_Interventi1 = New SOSTENIBILITA.ctrRisultati_Interventi()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 1)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 2966)
        Me.Line1.TabIndex = 2
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(378, 1)
        Me.Line2.TabIndex = 6
        Me.Line2.Text = "Line2"
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(377, 1)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 2966)
        Me.Line3.TabIndex = 7
        Me.Line3.Text = "Line3"
        Me.Line3.VerticalLine = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnConfronta_Analizza)
        Me.Panel1.Controls.Add(Me.btnConfronta_Nuovo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(376, 25)
        Me.Panel1.TabIndex = 18
        '
        'btnConfronta_Analizza
        '
        Me.btnConfronta_Analizza.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnConfronta_Analizza.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnConfronta_Analizza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnConfronta_Analizza.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnConfronta_Analizza.FocusCuesEnabled = False
        Me.btnConfronta_Analizza.Location = New System.Drawing.Point(35, 0)
        Me.btnConfronta_Analizza.Name = "btnConfronta_Analizza"
        Me.btnConfronta_Analizza.Size = New System.Drawing.Size(30, 25)
        Me.btnConfronta_Analizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnConfronta_Analizza.Symbol = ChrW(57373)
        Me.btnConfronta_Analizza.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnConfronta_Analizza.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnConfronta_Analizza.TabIndex = 1
        '
        'btnConfronta_Nuovo
        '
        Me.btnConfronta_Nuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnConfronta_Nuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnConfronta_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnConfronta_Nuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnConfronta_Nuovo.FocusCuesEnabled = False
        Me.btnConfronta_Nuovo.Location = New System.Drawing.Point(5, 0)
        Me.btnConfronta_Nuovo.Name = "btnConfronta_Nuovo"
        Me.btnConfronta_Nuovo.Size = New System.Drawing.Size(30, 25)
        Me.btnConfronta_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnConfronta_Nuovo.Symbol = ChrW(57672)
        Me.btnConfronta_Nuovo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnConfronta_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnConfronta_Nuovo.TabIndex = 0
        '
        'CtrRaccomandazioni1
        '
        Me.CtrRaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRaccomandazioni1.Indietro = True
        Me.CtrRaccomandazioni1.Location = New System.Drawing.Point(1, 2708)
        Me.CtrRaccomandazioni1.Name = "CtrRaccomandazioni1"
        Me.CtrRaccomandazioni1.Size = New System.Drawing.Size(376, 259)
        Me.CtrRaccomandazioni1.TabIndex = 15
        Me.CtrRaccomandazioni1.Titolo = True
        Me.CtrRaccomandazioni1.Visible = False
        '
        'CtrRisultati_Illuminazione1
        '
        Me.CtrRisultati_Illuminazione1.Aperto = True
        Me.CtrRisultati_Illuminazione1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Illuminazione1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Illuminazione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Illuminazione1.Location = New System.Drawing.Point(1, 2482)
        Me.CtrRisultati_Illuminazione1.Name = "CtrRisultati_Illuminazione1"
        Me.CtrRisultati_Illuminazione1.Size = New System.Drawing.Size(376, 226)
        Me.CtrRisultati_Illuminazione1.TabIndex = 19
        Me.CtrRisultati_Illuminazione1.Visible = False
        '
        'CtrRisultati_Colonnine1
        '
        Me.CtrRisultati_Colonnine1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Colonnine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Colonnine1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Colonnine1.Location = New System.Drawing.Point(1, 2251)
        Me.CtrRisultati_Colonnine1.Name = "CtrRisultati_Colonnine1"
        Me.CtrRisultati_Colonnine1.Size = New System.Drawing.Size(376, 231)
        Me.CtrRisultati_Colonnine1.TabIndex = 10
        '
        'CtrRisultati_SolareFv1
        '
        Me.CtrRisultati_SolareFv1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_SolareFv1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_SolareFv1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_SolareFv1.Location = New System.Drawing.Point(1, 1976)
        Me.CtrRisultati_SolareFv1.Name = "CtrRisultati_SolareFv1"
        Me.CtrRisultati_SolareFv1.Size = New System.Drawing.Size(376, 275)
        Me.CtrRisultati_SolareFv1.TabIndex = 8
        Me.CtrRisultati_SolareFv1.Visible = False
        '
        'CtrRisultati_SolareTh1
        '
        Me.CtrRisultati_SolareTh1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_SolareTh1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_SolareTh1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_SolareTh1.Location = New System.Drawing.Point(1, 1716)
        Me.CtrRisultati_SolareTh1.Name = "CtrRisultati_SolareTh1"
        Me.CtrRisultati_SolareTh1.Size = New System.Drawing.Size(376, 260)
        Me.CtrRisultati_SolareTh1.TabIndex = 8
        Me.CtrRisultati_SolareTh1.Visible = False
        '
        'CtrRisultati_TettoVerde1
        '
        Me.CtrRisultati_TettoVerde1.Aperto = True
        Me.CtrRisultati_TettoVerde1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_TettoVerde1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_TettoVerde1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_TettoVerde1.Location = New System.Drawing.Point(1, 1463)
        Me.CtrRisultati_TettoVerde1.Name = "CtrRisultati_TettoVerde1"
        Me.CtrRisultati_TettoVerde1.Size = New System.Drawing.Size(376, 253)
        Me.CtrRisultati_TettoVerde1.TabIndex = 14
        '
        'CtrRisultati_PareteVentilata1
        '
        Me.CtrRisultati_PareteVentilata1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_PareteVentilata1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_PareteVentilata1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_PareteVentilata1.Location = New System.Drawing.Point(1, 1230)
        Me.CtrRisultati_PareteVentilata1.Name = "CtrRisultati_PareteVentilata1"
        Me.CtrRisultati_PareteVentilata1.Size = New System.Drawing.Size(376, 233)
        Me.CtrRisultati_PareteVentilata1.TabIndex = 9
        '
        'CtrRisultati_Geotermica1
        '
        Me.CtrRisultati_Geotermica1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Geotermica1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Geotermica1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Geotermica1.Location = New System.Drawing.Point(1, 1026)
        Me.CtrRisultati_Geotermica1.Name = "CtrRisultati_Geotermica1"
        Me.CtrRisultati_Geotermica1.Size = New System.Drawing.Size(376, 204)
        Me.CtrRisultati_Geotermica1.TabIndex = 17
        '
        'CtrRisultati_Consumi1
        '
        Me.CtrRisultati_Consumi1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Consumi1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Consumi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Consumi1.Location = New System.Drawing.Point(1, 789)
        Me.CtrRisultati_Consumi1.Name = "CtrRisultati_Consumi1"
        Me.CtrRisultati_Consumi1.Size = New System.Drawing.Size(376, 237)
        Me.CtrRisultati_Consumi1.TabIndex = 13
        '
        'CtrRisultati_Fabbisogni1
        '
        Me.CtrRisultati_Fabbisogni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Fabbisogni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Fabbisogni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Fabbisogni1.Location = New System.Drawing.Point(1, 536)
        Me.CtrRisultati_Fabbisogni1.Name = "CtrRisultati_Fabbisogni1"
        Me.CtrRisultati_Fabbisogni1.Size = New System.Drawing.Size(376, 253)
        Me.CtrRisultati_Fabbisogni1.TabIndex = 0
        '
        'CtrRisultati_ImpattoAmbientale1
        '
        Me.CtrRisultati_ImpattoAmbientale1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_ImpattoAmbientale1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_ImpattoAmbientale1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_ImpattoAmbientale1.Location = New System.Drawing.Point(1, 281)
        Me.CtrRisultati_ImpattoAmbientale1.Name = "CtrRisultati_ImpattoAmbientale1"
        Me.CtrRisultati_ImpattoAmbientale1.Size = New System.Drawing.Size(376, 255)
        Me.CtrRisultati_ImpattoAmbientale1.TabIndex = 12
        '
        'CtrRisultati_Geometria1
        '
        Me.CtrRisultati_Geometria1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Geometria1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Geometria1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Geometria1.Location = New System.Drawing.Point(1, 84)
        Me.CtrRisultati_Geometria1.Name = "CtrRisultati_Geometria1"
        Me.CtrRisultati_Geometria1.Size = New System.Drawing.Size(376, 197)
        Me.CtrRisultati_Geometria1.TabIndex = 11
        '
        'CtrRisultati_Interventi_Costi1
        '
        Me.CtrRisultati_Interventi_Costi1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Interventi_Costi1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Interventi_Costi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Interventi_Costi1.Location = New System.Drawing.Point(1, 55)
        Me.CtrRisultati_Interventi_Costi1.Name = "CtrRisultati_Interventi_Costi1"
        Me.CtrRisultati_Interventi_Costi1.Size = New System.Drawing.Size(376, 29)
        Me.CtrRisultati_Interventi_Costi1.TabIndex = 20
        '
        'CtrRisultati_Interventi1
        '
        Me.CtrRisultati_Interventi1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Interventi1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Interventi1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CtrRisultati_Interventi1.Location = New System.Drawing.Point(1, 26)
        Me.CtrRisultati_Interventi1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CtrRisultati_Interventi1.Name = "CtrRisultati_Interventi1"
        Me.CtrRisultati_Interventi1.Size = New System.Drawing.Size(376, 29)
        Me.CtrRisultati_Interventi1.TabIndex = 16
        '
        'ctrRisultati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRaccomandazioni1)
        Me.Controls.Add(Me.CtrRisultati_Illuminazione1)
        Me.Controls.Add(Me.CtrRisultati_Colonnine1)
        Me.Controls.Add(Me.CtrRisultati_SolareFv1)
        Me.Controls.Add(Me.CtrRisultati_SolareTh1)
        Me.Controls.Add(Me.CtrRisultati_TettoVerde1)
        Me.Controls.Add(Me.CtrRisultati_PareteVentilata1)
        Me.Controls.Add(Me.CtrRisultati_Geotermica1)
        Me.Controls.Add(Me.CtrRisultati_Consumi1)
        Me.Controls.Add(Me.CtrRisultati_Fabbisogni1)
        Me.Controls.Add(Me.CtrRisultati_ImpattoAmbientale1)
        Me.Controls.Add(Me.CtrRisultati_Geometria1)
        Me.Controls.Add(Me.CtrRisultati_Interventi_Costi1)
        Me.Controls.Add(Me.CtrRisultati_Interventi1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Line2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati"
        Me.Size = New System.Drawing.Size(378, 1300)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Fabbisogni1 As SOSTENIBILITA.ctrRisultati_Edificio
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents CtrRisultati_SolareTh1 As SOSTENIBILITA.ctrRisultati_SolareTh
    Friend WithEvents CtrRisultati_SolareFv1 As SOSTENIBILITA.ctrRisultati_SolareFv
    Friend WithEvents CtrRisultati_PareteVentilata1 As SOSTENIBILITA.ctrRisultati_PareteVentilata
    Friend WithEvents CtrRisultati_Colonnine1 As SOSTENIBILITA.ctrRisultati_Colonnine
    Friend WithEvents CtrRisultati_Geometria1 As SOSTENIBILITA.ctrRisultati_Superfici
    Friend WithEvents CtrRisultati_ImpattoAmbientale1 As SOSTENIBILITA.ctrRisultati_ImpattoAmbientale
    Friend WithEvents CtrRisultati_Consumi1 As SOSTENIBILITA.ctrRisultati_Consumi
    Friend WithEvents CtrRisultati_TettoVerde1 As SOSTENIBILITA.ctrRisultati_TettoVerde
    Friend WithEvents CtrRaccomandazioni1 As SOSTENIBILITA.ctrRaccomandazioni
    Friend WithEvents CtrRisultati_Interventi1 As SOSTENIBILITA.ctrRisultati_Interventi
    Friend WithEvents CtrRisultati_Geotermica1 As SOSTENIBILITA.ctrRisultati_Geotermica
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnConfronta_Analizza As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnConfronta_Nuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrRisultati_Illuminazione1 As SOSTENIBILITA.ctrRisultati_Illuminazione
    Friend WithEvents CtrRisultati_Interventi_Costi1 As SOSTENIBILITA.ctrRisultati_Interventi_Costi

End Class
