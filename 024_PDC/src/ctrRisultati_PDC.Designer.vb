<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_PDC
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_PDC))
        Me.pctEtichettaEnergetica = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CambiaImmagineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaImmagineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrRisultati_IndicatoreComfortEST = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatoreComfortH = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatoreConsumo = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_CO21 = New PDC.ctrRisultati_CO2()
        Me.CtrRisultati_Servizi1 = New PDC.ctrRisultati_Servizi()
        Me.CtrRisultati_IndicatorePotAss = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatoreSEER = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatoreSCOP = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatoreTR = New PDC.ctrRisultati_Indicatore()
        Me.CtrRisultati_IndicatorePot = New PDC.ctrRisultati_Indicatore()
        CType(Me.pctEtichettaEnergetica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pctEtichettaEnergetica
        '
        Me.pctEtichettaEnergetica.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pctEtichettaEnergetica.ContextMenuStrip = Me.ContextMenuStrip1
        Me.pctEtichettaEnergetica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctEtichettaEnergetica.Image = CType(resources.GetObject("pctEtichettaEnergetica.Image"), System.Drawing.Image)
        Me.pctEtichettaEnergetica.Location = New System.Drawing.Point(51, 26)
        Me.pctEtichettaEnergetica.Name = "pctEtichettaEnergetica"
        Me.pctEtichettaEnergetica.Size = New System.Drawing.Size(218, 238)
        Me.pctEtichettaEnergetica.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctEtichettaEnergetica.TabIndex = 1
        Me.pctEtichettaEnergetica.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctEtichettaEnergetica, "Clic destro per menu")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambiaImmagineToolStripMenuItem, Me.EliminaImmagineToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(189, 52)
        '
        'CambiaImmagineToolStripMenuItem
        '
        Me.CambiaImmagineToolStripMenuItem.Name = "CambiaImmagineToolStripMenuItem"
        Me.CambiaImmagineToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.CambiaImmagineToolStripMenuItem.Text = "Cambia immagine"
        '
        'EliminaImmagineToolStripMenuItem
        '
        Me.EliminaImmagineToolStripMenuItem.Name = "EliminaImmagineToolStripMenuItem"
        Me.EliminaImmagineToolStripMenuItem.Size = New System.Drawing.Size(188, 24)
        Me.EliminaImmagineToolStripMenuItem.Text = "Elimina immagine"
        '
        'CtrRisultati_IndicatoreComfortEST
        '
        Me.CtrRisultati_IndicatoreComfortEST.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreComfortEST.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreComfortEST.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreComfortEST.footer = "ore discomfort"
        Me.CtrRisultati_IndicatoreComfortEST.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreComfortEST.immagine = False
        Me.CtrRisultati_IndicatoreComfortEST.Location = New System.Drawing.Point(1045, 26)
        Me.CtrRisultati_IndicatoreComfortEST.Name = "CtrRisultati_IndicatoreComfortEST"
        Me.CtrRisultati_IndicatoreComfortEST.Size = New System.Drawing.Size(128, 100)
        Me.CtrRisultati_IndicatoreComfortEST.TabIndex = 4
        Me.CtrRisultati_IndicatoreComfortEST.Titolo = "Estate"
        Me.CtrRisultati_IndicatoreComfortEST.UM = "kW"
        Me.CtrRisultati_IndicatoreComfortEST.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreComfortH
        '
        Me.CtrRisultati_IndicatoreComfortH.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreComfortH.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreComfortH.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreComfortH.footer = "ore discomfort"
        Me.CtrRisultati_IndicatoreComfortH.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreComfortH.immagine = False
        Me.CtrRisultati_IndicatoreComfortH.Location = New System.Drawing.Point(896, 26)
        Me.CtrRisultati_IndicatoreComfortH.Name = "CtrRisultati_IndicatoreComfortH"
        Me.CtrRisultati_IndicatoreComfortH.Size = New System.Drawing.Size(128, 100)
        Me.CtrRisultati_IndicatoreComfortH.TabIndex = 4
        Me.CtrRisultati_IndicatoreComfortH.Titolo = "Inverno"
        Me.CtrRisultati_IndicatoreComfortH.UM = "kW"
        Me.CtrRisultati_IndicatoreComfortH.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreConsumo
        '
        Me.CtrRisultati_IndicatoreConsumo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreConsumo.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreConsumo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreConsumo.footer = ""
        Me.CtrRisultati_IndicatoreConsumo.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreConsumo.immagine = False
        Me.CtrRisultati_IndicatoreConsumo.Location = New System.Drawing.Point(727, 152)
        Me.CtrRisultati_IndicatoreConsumo.Name = "CtrRisultati_IndicatoreConsumo"
        Me.CtrRisultati_IndicatoreConsumo.Size = New System.Drawing.Size(144, 112)
        Me.CtrRisultati_IndicatoreConsumo.TabIndex = 4
        Me.CtrRisultati_IndicatoreConsumo.Titolo = "Elettricità"
        Me.CtrRisultati_IndicatoreConsumo.UM = "kW"
        Me.CtrRisultati_IndicatoreConsumo.Valore = "5.4"
        '
        'CtrRisultati_CO21
        '
        Me.CtrRisultati_CO21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_CO21.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_CO21.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_CO21.Location = New System.Drawing.Point(471, 152)
        Me.CtrRisultati_CO21.Name = "CtrRisultati_CO21"
        Me.CtrRisultati_CO21.Percentuale = "-70%"
        Me.CtrRisultati_CO21.PosizioneIndicatore = 0.0!
        Me.CtrRisultati_CO21.Size = New System.Drawing.Size(233, 112)
        Me.CtrRisultati_CO21.TabIndex = 3
        Me.CtrRisultati_CO21.TotaleKgCO2 = "4108 kg"
        '
        'CtrRisultati_Servizi1
        '
        Me.CtrRisultati_Servizi1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_Servizi1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Servizi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Servizi1.hoACS = True
        Me.CtrRisultati_Servizi1.hoEstate = True
        Me.CtrRisultati_Servizi1.hoInverno = True
        Me.CtrRisultati_Servizi1.Location = New System.Drawing.Point(286, 152)
        Me.CtrRisultati_Servizi1.Name = "CtrRisultati_Servizi1"
        Me.CtrRisultati_Servizi1.Size = New System.Drawing.Size(161, 112)
        Me.CtrRisultati_Servizi1.TabIndex = 2
        '
        'CtrRisultati_IndicatorePotAss
        '
        Me.CtrRisultati_IndicatorePotAss.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatorePotAss.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatorePotAss.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatorePotAss.footer = ""
        Me.CtrRisultati_IndicatorePotAss.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatorePotAss.immagine = False
        Me.CtrRisultati_IndicatorePotAss.Location = New System.Drawing.Point(727, 26)
        Me.CtrRisultati_IndicatorePotAss.Name = "CtrRisultati_IndicatorePotAss"
        Me.CtrRisultati_IndicatorePotAss.Size = New System.Drawing.Size(144, 100)
        Me.CtrRisultati_IndicatorePotAss.TabIndex = 0
        Me.CtrRisultati_IndicatorePotAss.Titolo = "Potenza assorbita"
        Me.CtrRisultati_IndicatorePotAss.UM = "kW"
        Me.CtrRisultati_IndicatorePotAss.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreSEER
        '
        Me.CtrRisultati_IndicatoreSEER.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreSEER.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreSEER.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreSEER.footer = ""
        Me.CtrRisultati_IndicatoreSEER.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreSEER.immagine = False
        Me.CtrRisultati_IndicatoreSEER.Location = New System.Drawing.Point(585, 26)
        Me.CtrRisultati_IndicatoreSEER.Name = "CtrRisultati_IndicatoreSEER"
        Me.CtrRisultati_IndicatoreSEER.Size = New System.Drawing.Size(117, 100)
        Me.CtrRisultati_IndicatoreSEER.TabIndex = 0
        Me.CtrRisultati_IndicatoreSEER.Titolo = "SEER"
        Me.CtrRisultati_IndicatoreSEER.UM = "kW"
        Me.CtrRisultati_IndicatoreSEER.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreSCOP
        '
        Me.CtrRisultati_IndicatoreSCOP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreSCOP.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreSCOP.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreSCOP.footer = ""
        Me.CtrRisultati_IndicatoreSCOP.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreSCOP.immagine = False
        Me.CtrRisultati_IndicatoreSCOP.Location = New System.Drawing.Point(443, 26)
        Me.CtrRisultati_IndicatoreSCOP.Name = "CtrRisultati_IndicatoreSCOP"
        Me.CtrRisultati_IndicatoreSCOP.Size = New System.Drawing.Size(117, 100)
        Me.CtrRisultati_IndicatoreSCOP.TabIndex = 0
        Me.CtrRisultati_IndicatoreSCOP.Titolo = "SCOP"
        Me.CtrRisultati_IndicatoreSCOP.UM = "kW"
        Me.CtrRisultati_IndicatoreSCOP.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreTR
        '
        Me.CtrRisultati_IndicatoreTR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatoreTR.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreTR.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreTR.footer = ""
        Me.CtrRisultati_IndicatoreTR.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatoreTR.immagine = False
        Me.CtrRisultati_IndicatoreTR.Location = New System.Drawing.Point(896, 152)
        Me.CtrRisultati_IndicatoreTR.Name = "CtrRisultati_IndicatoreTR"
        Me.CtrRisultati_IndicatoreTR.Size = New System.Drawing.Size(128, 112)
        Me.CtrRisultati_IndicatoreTR.TabIndex = 0
        Me.CtrRisultati_IndicatoreTR.Titolo = "Tempo ritorno"
        Me.CtrRisultati_IndicatoreTR.UM = "anni"
        Me.CtrRisultati_IndicatoreTR.Valore = "0"
        '
        'CtrRisultati_IndicatorePot
        '
        Me.CtrRisultati_IndicatorePot.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrRisultati_IndicatorePot.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatorePot.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatorePot.footer = ""
        Me.CtrRisultati_IndicatorePot.ForeColor = System.Drawing.Color.Silver
        Me.CtrRisultati_IndicatorePot.immagine = False
        Me.CtrRisultati_IndicatorePot.Location = New System.Drawing.Point(286, 26)
        Me.CtrRisultati_IndicatorePot.Name = "CtrRisultati_IndicatorePot"
        Me.CtrRisultati_IndicatorePot.Size = New System.Drawing.Size(132, 100)
        Me.CtrRisultati_IndicatorePot.TabIndex = 0
        Me.CtrRisultati_IndicatorePot.Titolo = "Potenza"
        Me.CtrRisultati_IndicatorePot.UM = "kW"
        Me.CtrRisultati_IndicatorePot.Valore = "5.4"
        '
        'ctrRisultati_PDC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati_IndicatoreComfortEST)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreComfortH)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreConsumo)
        Me.Controls.Add(Me.CtrRisultati_CO21)
        Me.Controls.Add(Me.CtrRisultati_Servizi1)
        Me.Controls.Add(Me.pctEtichettaEnergetica)
        Me.Controls.Add(Me.CtrRisultati_IndicatorePotAss)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreSEER)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreSCOP)
        Me.Controls.Add(Me.CtrRisultati_IndicatoreTR)
        Me.Controls.Add(Me.CtrRisultati_IndicatorePot)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_PDC"
        Me.Size = New System.Drawing.Size(1225, 291)
        CType(Me.pctEtichettaEnergetica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_IndicatorePot As ctrRisultati_Indicatore
    Friend WithEvents pctEtichettaEnergetica As PictureBox
    Friend WithEvents CtrRisultati_IndicatoreSCOP As ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_IndicatoreSEER As ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_IndicatoreTR As ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_IndicatorePotAss As ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_Servizi1 As ctrRisultati_Servizi
    Friend WithEvents CtrRisultati_CO21 As ctrRisultati_CO2
    Friend WithEvents CtrRisultati_IndicatoreConsumo As ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_IndicatoreComfortH As PDC.ctrRisultati_Indicatore
    Friend WithEvents CtrRisultati_IndicatoreComfortEST As PDC.ctrRisultati_Indicatore
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CambiaImmagineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EliminaImmagineToolStripMenuItem As ToolStripMenuItem
End Class
