Partial Class P04
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()

        '
        ' PanelValvolaScaricoTermico
        '
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.LogicalLabel16)
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.P04_sels_VSC)
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.LogicalLabel15)
        Me.PanelValvolaScaricoTermico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelValvolaScaricoTermico.Location = New System.Drawing.Point(0, 31)
        Me.PanelValvolaScaricoTermico.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelValvolaScaricoTermico.Name = "PanelValvolaScaricoTermico"
        Me.PanelValvolaScaricoTermico.Size = New System.Drawing.Size(835, 108)
        Me.PanelValvolaScaricoTermico.TabIndex = 0
        '
        'chkCalcoloScaricoTer
        '
        Me.chkCalcoloScaricoTer.AutoSize = True
        Me.chkCalcoloScaricoTer.BackColor = System.Drawing.Color.White
        Me.chkCalcoloScaricoTer.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCalcoloScaricoTer.Location = New System.Drawing.Point(222, 23)
        Me.chkCalcoloScaricoTer.Name = "chkCalcoloScaricoTer"
        Me.chkCalcoloScaricoTer.Size = New System.Drawing.Size(107, 23)
        Me.chkCalcoloScaricoTer.TabIndex = 47
        Me.chkCalcoloScaricoTer.Text = "Ricava valore"
        Me.chkCalcoloScaricoTer.UseVisualStyleBackColor = False
        '
        'P04_VSCPortata
        '
        Me.P04_VSCPortata.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VSCPortata.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VSCPortata.Location = New System.Drawing.Point(15, 22)
        Me.P04_VSCPortata.Name = "P04_VSCPortata"
        Me.P04_VSCPortata.Size = New System.Drawing.Size(152, 25)
        Me.P04_VSCPortata.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_VSCPortata.TabIndex = 46
        Me.P04_VSCPortata.Text = "0"
        Me.P04_VSCPortata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VSCPortata.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_VSCPortata.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P04_VSCPortata.ValoreMaxValidazione = 0.0R
        Me.P04_VSCPortata.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.AutoSize = True
        Me.LogicalLabel19.BackColor = System.Drawing.Color.White
        Me.LogicalLabel19.Location = New System.Drawing.Point(12, 6)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(129, 13)
        Me.LogicalLabel19.TabIndex = 0
        Me.LogicalLabel19.Text = "Portata di scarico acqua"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.BackColor = System.Drawing.Color.White
        Me.LogicalLabel16.Location = New System.Drawing.Point(12, 64)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(213, 13)
        Me.LogicalLabel16.TabIndex = 4
        Me.LogicalLabel16.Text = "Esiste blocco del flusso di combustibile?"
        '
        'P04_sels_VSC
        '
        Me.P04_sels_VSC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_VSC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_VSC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_VSC.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_VSC.FormattingEnabled = True
        Me.P04_sels_VSC.ItemHeight = 19
        Me.P04_sels_VSC.Location = New System.Drawing.Point(15, 80)
        Me.P04_sels_VSC.Name = "P04_sels_VSC"
        Me.P04_sels_VSC.Size = New System.Drawing.Size(64, 25)
        Me.P04_sels_VSC.TabIndex = 48
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.BackColor = System.Drawing.Color.White
        Me.LogicalLabel15.Location = New System.Drawing.Point(175, 28)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(31, 13)
        Me.LogicalLabel15.TabIndex = 2
        Me.LogicalLabel15.Text = "kg/h"
        '
        'PanelCalcoloValScaricoTer
        '
        Me.PanelCalcoloValScaricoTer.AutoSize = True
        Me.PanelCalcoloValScaricoTer.BackColor = System.Drawing.Color.Transparent
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.butSelezionaValScar)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel112)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel113)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.P04_QScaricoVera)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel114)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel115)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel116)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.P04_QminScarico)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.P04_dQScarico)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel117)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.P04_ModelloValvScarT)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.P04_MarcaValvScarT)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel118)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.LogicalLabel119)
        Me.PanelCalcoloValScaricoTer.Controls.Add(Me.ButtonX5)
        Me.PanelCalcoloValScaricoTer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCalcoloValScaricoTer.Location = New System.Drawing.Point(0, 139)
        Me.PanelCalcoloValScaricoTer.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCalcoloValScaricoTer.Name = "PanelCalcoloValScaricoTer"
        Me.PanelCalcoloValScaricoTer.Size = New System.Drawing.Size(835, 213)
        Me.PanelCalcoloValScaricoTer.TabIndex = 1
        Me.PanelCalcoloValScaricoTer.Visible = False
        '
        'butSelezionaValScar
        '
        Me.butSelezionaValScar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaValScar.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butSelezionaValScar.Location = New System.Drawing.Point(402, 25)
        Me.butSelezionaValScar.Name = "butSelezionaValScar"
        Me.butSelezionaValScar.Size = New System.Drawing.Size(20, 20)
        Me.butSelezionaValScar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.butSelezionaValScar.TabIndex = 8
        '
        'LogicalLabel112
        '
        Me.LogicalLabel112.AutoSize = True
        Me.LogicalLabel112.BackColor = System.Drawing.Color.White
        Me.LogicalLabel112.Location = New System.Drawing.Point(109, 188)
        Me.LogicalLabel112.Name = "LogicalLabel112"
        Me.LogicalLabel112.Size = New System.Drawing.Size(21, 13)
        Me.LogicalLabel112.TabIndex = 19
        Me.LogicalLabel112.Text = "l/h"
        '
        'LogicalLabel113
        '
        Me.LogicalLabel113.AutoSize = True
        Me.LogicalLabel113.BackColor = System.Drawing.Color.White
        Me.LogicalLabel113.Location = New System.Drawing.Point(13, 169)
        Me.LogicalLabel113.Name = "LogicalLabel113"
        Me.LogicalLabel113.Size = New System.Drawing.Size(202, 13)
        Me.LogicalLabel113.TabIndex = 17
        Me.LogicalLabel113.Text = "Portata della valvola di scarico termico"
        '
        'P04_QScaricoVera
        '
        Me.P04_QScaricoVera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_QScaricoVera.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_QScaricoVera.Location = New System.Drawing.Point(13, 185)
        Me.P04_QScaricoVera.Name = "P04_QScaricoVera"
        Me.P04_QScaricoVera.Size = New System.Drawing.Size(90, 25)
        Me.P04_QScaricoVera.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_QScaricoVera.TabIndex = 53
        Me.P04_QScaricoVera.Text = "0"
        Me.P04_QScaricoVera.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_QScaricoVera.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_QScaricoVera.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P04_QScaricoVera.ValoreMaxValidazione = 0.0R
        Me.P04_QScaricoVera.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel114
        '
        Me.LogicalLabel114.AutoSize = True
        Me.LogicalLabel114.BackColor = System.Drawing.Color.White
        Me.LogicalLabel114.Location = New System.Drawing.Point(109, 139)
        Me.LogicalLabel114.Name = "LogicalLabel114"
        Me.LogicalLabel114.Size = New System.Drawing.Size(21, 13)
        Me.LogicalLabel114.TabIndex = 16
        Me.LogicalLabel114.Text = "l/h"
        '
        'LogicalLabel115
        '
        Me.LogicalLabel115.AutoSize = True
        Me.LogicalLabel115.BackColor = System.Drawing.Color.White
        Me.LogicalLabel115.Location = New System.Drawing.Point(109, 90)
        Me.LogicalLabel115.Name = "LogicalLabel115"
        Me.LogicalLabel115.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel115.TabIndex = 13
        Me.LogicalLabel115.Text = "kW"
        '
        'LogicalLabel116
        '
        Me.LogicalLabel116.AutoSize = True
        Me.LogicalLabel116.BackColor = System.Drawing.Color.White
        Me.LogicalLabel116.Location = New System.Drawing.Point(13, 120)
        Me.LogicalLabel116.Name = "LogicalLabel116"
        Me.LogicalLabel116.Size = New System.Drawing.Size(242, 13)
        Me.LogicalLabel116.TabIndex = 14
        Me.LogicalLabel116.Text = "Portata minima della valvola di scarico termico"
        '
        'P04_QminScarico
        '
        Me.P04_QminScarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_QminScarico.Enabled = False
        Me.P04_QminScarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_QminScarico.Location = New System.Drawing.Point(13, 136)
        Me.P04_QminScarico.Name = "P04_QminScarico"
        Me.P04_QminScarico.Size = New System.Drawing.Size(90, 25)
        Me.P04_QminScarico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_QminScarico.TabIndex = 52
        Me.P04_QminScarico.Text = "0"
        Me.P04_QminScarico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_QminScarico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_QminScarico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P04_QminScarico.ValoreMaxValidazione = 0.0R
        Me.P04_QminScarico.ValoreMinValidazione = 0.0R
        '
        'P04_dQScarico
        '
        Me.P04_dQScarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dQScarico.Enabled = False
        Me.P04_dQScarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dQScarico.Location = New System.Drawing.Point(13, 84)
        Me.P04_dQScarico.Name = "P04_dQScarico"
        Me.P04_dQScarico.Size = New System.Drawing.Size(90, 25)
        Me.P04_dQScarico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_dQScarico.TabIndex = 51
        Me.P04_dQScarico.Text = "0"
        Me.P04_dQScarico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dQScarico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dQScarico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P04_dQScarico.ValoreMaxValidazione = 0.0R
        Me.P04_dQScarico.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel117
        '
        Me.LogicalLabel117.AutoSize = True
        Me.LogicalLabel117.BackColor = System.Drawing.Color.White
        Me.LogicalLabel117.Location = New System.Drawing.Point(13, 68)
        Me.LogicalLabel117.Name = "LogicalLabel117"
        Me.LogicalLabel117.Size = New System.Drawing.Size(204, 13)
        Me.LogicalLabel117.TabIndex = 11
        Me.LogicalLabel117.Text = "Potenza nominale del o dei generatori"
        '
        'P04_ModelloValvScarT
        '
        Me.P04_ModelloValvScarT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_ModelloValvScarT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_ModelloValvScarT.Location = New System.Drawing.Point(210, 25)
        Me.P04_ModelloValvScarT.Name = "P04_ModelloValvScarT"
        Me.P04_ModelloValvScarT.Size = New System.Drawing.Size(186, 25)
        Me.P04_ModelloValvScarT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_ModelloValvScarT.TabIndex = 50
        Me.P04_ModelloValvScarT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_ModelloValvScarT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_ModelloValvScarT.ValoreMaxValidazione = 0.0R
        Me.P04_ModelloValvScarT.ValoreMinValidazione = 0.0R
        '
        'P04_MarcaValvScarT
        '
        Me.P04_MarcaValvScarT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_MarcaValvScarT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_MarcaValvScarT.Location = New System.Drawing.Point(14, 25)
        Me.P04_MarcaValvScarT.Name = "P04_MarcaValvScarT"
        Me.P04_MarcaValvScarT.Size = New System.Drawing.Size(183, 25)
        Me.P04_MarcaValvScarT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_MarcaValvScarT.TabIndex = 49
        Me.P04_MarcaValvScarT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_MarcaValvScarT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_MarcaValvScarT.ValoreMaxValidazione = 0.0R
        Me.P04_MarcaValvScarT.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel118
        '
        Me.LogicalLabel118.AutoSize = True
        Me.LogicalLabel118.BackColor = System.Drawing.Color.White
        Me.LogicalLabel118.Location = New System.Drawing.Point(13, 9)
        Me.LogicalLabel118.Name = "LogicalLabel118"
        Me.LogicalLabel118.Size = New System.Drawing.Size(38, 13)
        Me.LogicalLabel118.TabIndex = 6
        Me.LogicalLabel118.Text = "Marca"
        '
        'LogicalLabel119
        '
        Me.LogicalLabel119.AutoSize = True
        Me.LogicalLabel119.BackColor = System.Drawing.Color.White
        Me.LogicalLabel119.Location = New System.Drawing.Point(211, 9)
        Me.LogicalLabel119.Name = "LogicalLabel119"
        Me.LogicalLabel119.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel119.TabIndex = 9
        Me.LogicalLabel119.Text = "Modello"
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX5.Image = My.Resources.Resources.calcolo
        Me.ButtonX5.Location = New System.Drawing.Point(428, 22)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Size = New System.Drawing.Size(50, 30)
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX5.TabIndex = 20
        Me.ButtonX5.Visible = False
        '
        'PanelValvolaScaricoTermico2
        '
        Me.PanelValvolaScaricoTermico2.Controls.Add(Me.P04_sel_VSCrei)
        Me.PanelValvolaScaricoTermico2.Controls.Add(Me.LogicalLabel17)
        Me.PanelValvolaScaricoTermico2.Controls.Add(Me.LogicalLabel13)
        Me.PanelValvolaScaricoTermico2.Controls.Add(Me.P04_VSCDesc)
        Me.PanelValvolaScaricoTermico2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelValvolaScaricoTermico2.Location = New System.Drawing.Point(0, 352)
        Me.PanelValvolaScaricoTermico2.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelValvolaScaricoTermico2.Name = "PanelValvolaScaricoTermico2"
        Me.PanelValvolaScaricoTermico2.Size = New System.Drawing.Size(835, 50)
        Me.PanelValvolaScaricoTermico2.TabIndex = 2
        '
        'P04_sel_VSCrei
        '
        Me.P04_sel_VSCrei.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sel_VSCrei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sel_VSCrei.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sel_VSCrei.ForeColor = System.Drawing.Color.Black
        Me.P04_sel_VSCrei.FormattingEnabled = True
        Me.P04_sel_VSCrei.ItemHeight = 19
        Me.P04_sel_VSCrei.Location = New System.Drawing.Point(13, 22)
        Me.P04_sel_VSCrei.Name = "P04_sel_VSCrei"
        Me.P04_sel_VSCrei.Size = New System.Drawing.Size(184, 25)
        Me.P04_sel_VSCrei.TabIndex = 54
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        Me.LogicalLabel17.BackColor = System.Drawing.Color.White
        Me.LogicalLabel17.Location = New System.Drawing.Point(211, 6)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(129, 13)
        Me.LogicalLabel17.TabIndex = 23
        Me.LogicalLabel17.Text = "Con il seguente sistema"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackColor = System.Drawing.Color.White
        Me.LogicalLabel13.Location = New System.Drawing.Point(11, 6)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(73, 13)
        Me.LogicalLabel13.TabIndex = 21
        Me.LogicalLabel13.Text = "Il reintegro è"
        '
        'P04_VSCDesc
        '
        Me.P04_VSCDesc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VSCDesc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VSCDesc.Location = New System.Drawing.Point(210, 22)
        Me.P04_VSCDesc.Name = "P04_VSCDesc"
        Me.P04_VSCDesc.Size = New System.Drawing.Size(186, 25)
        Me.P04_VSCDesc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_VSCDesc.TabIndex = 55
        Me.P04_VSCDesc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_VSCDesc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_VSCDesc.ValoreMaxValidazione = 0.0R
        Me.P04_VSCDesc.ValoreMinValidazione = 0.0R
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.Controls.Add(Me.chkValvolaScaricoPresente)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(835, 31)
        Me.Panel7.TabIndex = 3
        '
        'chkValvolaScaricoPresente
        '
        Me.chkValvolaScaricoPresente.AutoSize = True
        Me.chkValvolaScaricoPresente.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkValvolaScaricoPresente.Location = New System.Drawing.Point(14, 5)
        Me.chkValvolaScaricoPresente.Name = "chkValvolaScaricoPresente"
        Me.chkValvolaScaricoPresente.Size = New System.Drawing.Size(128, 23)
        Me.chkValvolaScaricoPresente.TabIndex = 0
        Me.chkValvolaScaricoPresente.Text = "Valvola presente"
        Me.chkValvolaScaricoPresente.UseVisualStyleBackColor = True
        '
        'ExpDispositiviControllo
        '
        Me.ExpDispositiviControllo.AutoSize = True
        Me.ExpDispositiviControllo.Controls.Add(Me.CtrTitolo5)
        Me.ExpDispositiviControllo.Controls.Add(Me.LogicalLabel20)
        Me.ExpDispositiviControllo.Controls.Add(Me.P04_DCfino)
        Me.ExpDispositiviControllo.Controls.Add(Me.P04_DCgradi)
        Me.ExpDispositiviControllo.Controls.Add(Me.P04_DCMan)
        Me.ExpDispositiviControllo.Controls.Add(Me.LogicalLabel22)
        Me.ExpDispositiviControllo.Controls.Add(Me.LogicalLabel23)
        Me.ExpDispositiviControllo.Controls.Add(Me.LogicalLabel24)
        Me.ExpDispositiviControllo.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpDispositiviControllo.Location = New System.Drawing.Point(10, 1643)
        Me.ExpDispositiviControllo.Name = "ExpDispositiviControllo"
        Me.ExpDispositiviControllo.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpDispositiviControllo.Size = New System.Drawing.Size(837, 158)
        Me.ExpDispositiviControllo.TabIndex = 4
        Me.ExpDispositiviControllo.Text = "DISPOSITIVI DI CONTROLLO"
        '
        'CtrTitolo5
        '
        Me.CtrTitolo5.BackColor = System.Drawing.Color.White
        Me.CtrTitolo5.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo5.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo5.Name = "CtrTitolo5"
        Me.CtrTitolo5.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo5.TabIndex = 17
        Me.CtrTitolo5.Titolo = "INSTALLATORE"
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.AutoSize = True
        Me.LogicalLabel20.BackColor = System.Drawing.Color.White
        Me.LogicalLabel20.Location = New System.Drawing.Point(324, 126)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(18, 13)
        Me.LogicalLabel20.TabIndex = 6
        Me.LogicalLabel20.Text = "°C"
        '
        'P04_DCfino
        '
        Me.P04_DCfino.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_DCfino.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_DCfino.Location = New System.Drawing.Point(346, 67)
        Me.P04_DCfino.Name = "P04_DCfino"
        Me.P04_DCfino.Size = New System.Drawing.Size(134, 25)
        Me.P04_DCfino.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_DCfino.TabIndex = 44
        Me.P04_DCfino.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_DCfino.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_DCfino.ValoreMaxValidazione = 0.0R
        Me.P04_DCfino.ValoreMinValidazione = 0.0R
        '
        'P04_DCgradi
        '
        Me.P04_DCgradi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_DCgradi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_DCgradi.Location = New System.Drawing.Point(15, 120)
        Me.P04_DCgradi.Name = "P04_DCgradi"
        Me.P04_DCgradi.Size = New System.Drawing.Size(298, 25)
        Me.P04_DCgradi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_DCgradi.TabIndex = 45
        Me.P04_DCgradi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_DCgradi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_DCgradi.ValoreMaxValidazione = 0.0R
        Me.P04_DCgradi.ValoreMinValidazione = 0.0R
        '
        'P04_DCMan
        '
        Me.P04_DCMan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_DCMan.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_DCMan.Location = New System.Drawing.Point(15, 67)
        Me.P04_DCMan.Name = "P04_DCMan"
        Me.P04_DCMan.Size = New System.Drawing.Size(166, 25)
        Me.P04_DCMan.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_DCMan.TabIndex = 43
        Me.P04_DCMan.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_DCMan.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_DCMan.ValoreMaxValidazione = 0.0R
        Me.P04_DCMan.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.AutoSize = True
        Me.LogicalLabel22.BackColor = System.Drawing.Color.White
        Me.LogicalLabel22.Location = New System.Drawing.Point(12, 104)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(301, 13)
        Me.LogicalLabel22.TabIndex = 4
        Me.LogicalLabel22.Text = "Termometro con pozzetto per il controllo graduato fino a"
        '
        'LogicalLabel23
        '
        Me.LogicalLabel23.AutoSize = True
        Me.LogicalLabel23.BackColor = System.Drawing.Color.White
        Me.LogicalLabel23.Location = New System.Drawing.Point(343, 51)
        Me.LogicalLabel23.Name = "LogicalLabel23"
        Me.LogicalLabel23.Size = New System.Drawing.Size(39, 13)
        Me.LogicalLabel23.TabIndex = 2
        Me.LogicalLabel23.Text = "Fino a"
        '
        'LogicalLabel24
        '
        Me.LogicalLabel24.AutoSize = True
        Me.LogicalLabel24.BackColor = System.Drawing.Color.White
        Me.LogicalLabel24.Location = New System.Drawing.Point(12, 51)
        Me.LogicalLabel24.Name = "LogicalLabel24"
        Me.LogicalLabel24.Size = New System.Drawing.Size(271, 13)
        Me.LogicalLabel24.TabIndex = 0
        Me.LogicalLabel24.Text = "Manometro con flangia per il controllo graduato in"
        '
        'ExpDispProtezione
        '
        Me.ExpDispProtezione.AutoSize = True
        Me.ExpDispProtezione.Controls.Add(Me.CtrTitolo8)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPFlus)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel46)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPIntBloc2)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel48)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPProtliv)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel49)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPIntReg)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel9)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPIntBloc)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel44)
        Me.ExpDispProtezione.Controls.Add(Me.P04_sels_DPPresBloc)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel45)
        Me.ExpDispProtezione.Controls.Add(Me.P04_DPTar)
        Me.ExpDispProtezione.Controls.Add(Me.LogicalLabel47)
        Me.ExpDispProtezione.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpDispProtezione.Location = New System.Drawing.Point(10, 2465)
        Me.ExpDispProtezione.Name = "ExpDispProtezione"
        Me.ExpDispProtezione.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpDispProtezione.Size = New System.Drawing.Size(837, 359)
        Me.ExpDispProtezione.TabIndex = 7
        Me.ExpDispProtezione.Text = "DISPOSITIVI DI PROTEZIONE"
        '
        'CtrTitolo8
        '
        Me.CtrTitolo8.BackColor = System.Drawing.Color.White
        Me.CtrTitolo8.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo8.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo8.Name = "CtrTitolo8"
        Me.CtrTitolo8.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo8.TabIndex = 18
        Me.CtrTitolo8.Titolo = "INSTALLATORE"
        '
        'P04_sels_DPFlus
        '
        Me.P04_sels_DPFlus.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPFlus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPFlus.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPFlus.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPFlus.FormattingEnabled = True
        Me.P04_sels_DPFlus.ItemHeight = 19
        Me.P04_sels_DPFlus.Location = New System.Drawing.Point(13, 215)
        Me.P04_sels_DPFlus.Name = "P04_sels_DPFlus"
        Me.P04_sels_DPFlus.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPFlus.TabIndex = 64
        '
        'LogicalLabel46
        '
        Me.LogicalLabel46.AutoSize = True
        Me.LogicalLabel46.BackColor = System.Drawing.Color.White
        Me.LogicalLabel46.Location = New System.Drawing.Point(11, 193)
        Me.LogicalLabel46.Name = "LogicalLabel46"
        Me.LogicalLabel46.Size = New System.Drawing.Size(110, 13)
        Me.LogicalLabel46.TabIndex = 6
        Me.LogicalLabel46.Text = "Esiste il flussostato?"
        '
        'P04_sels_DPIntBloc2
        '
        Me.P04_sels_DPIntBloc2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPIntBloc2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPIntBloc2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPIntBloc2.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPIntBloc2.FormattingEnabled = True
        Me.P04_sels_DPIntBloc2.ItemHeight = 19
        Me.P04_sels_DPIntBloc2.Location = New System.Drawing.Point(13, 268)
        Me.P04_sels_DPIntBloc2.Name = "P04_sels_DPIntBloc2"
        Me.P04_sels_DPIntBloc2.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPIntBloc2.TabIndex = 65
        '
        'LogicalLabel48
        '
        Me.LogicalLabel48.AutoSize = True
        Me.LogicalLabel48.BackColor = System.Drawing.Color.White
        Me.LogicalLabel48.Location = New System.Drawing.Point(12, 250)
        Me.LogicalLabel48.Name = "LogicalLabel48"
        Me.LogicalLabel48.Size = New System.Drawing.Size(279, 13)
        Me.LogicalLabel48.TabIndex = 8
        Me.LogicalLabel48.Text = "Esiste un secondo interruttore automatico di blocco?"
        '
        'P04_sels_DPProtliv
        '
        Me.P04_sels_DPProtliv.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPProtliv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPProtliv.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPProtliv.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPProtliv.FormattingEnabled = True
        Me.P04_sels_DPProtliv.ItemHeight = 19
        Me.P04_sels_DPProtliv.Location = New System.Drawing.Point(13, 321)
        Me.P04_sels_DPProtliv.Name = "P04_sels_DPProtliv"
        Me.P04_sels_DPProtliv.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPProtliv.TabIndex = 66
        '
        'LogicalLabel49
        '
        Me.LogicalLabel49.AutoSize = True
        Me.LogicalLabel49.BackColor = System.Drawing.Color.White
        Me.LogicalLabel49.Location = New System.Drawing.Point(12, 306)
        Me.LogicalLabel49.Name = "LogicalLabel49"
        Me.LogicalLabel49.Size = New System.Drawing.Size(255, 13)
        Me.LogicalLabel49.TabIndex = 10
        Me.LogicalLabel49.Text = "Esiste disp. protezione livello/pressione minima?"
        '
        'P04_sels_DPIntReg
        '
        Me.P04_sels_DPIntReg.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPIntReg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPIntReg.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPIntReg.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPIntReg.FormattingEnabled = True
        Me.P04_sels_DPIntReg.ItemHeight = 19
        Me.P04_sels_DPIntReg.Location = New System.Drawing.Point(13, 56)
        Me.P04_sels_DPIntReg.Name = "P04_sels_DPIntReg"
        Me.P04_sels_DPIntReg.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPIntReg.TabIndex = 60
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackColor = System.Drawing.Color.White
        Me.LogicalLabel9.Location = New System.Drawing.Point(11, 40)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(261, 13)
        Me.LogicalLabel9.TabIndex = 0
        Me.LogicalLabel9.Text = "Esiste interruttore termico autom. di regolazione?"
        '
        'P04_sels_DPIntBloc
        '
        Me.P04_sels_DPIntBloc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPIntBloc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPIntBloc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPIntBloc.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPIntBloc.FormattingEnabled = True
        Me.P04_sels_DPIntBloc.ItemHeight = 19
        Me.P04_sels_DPIntBloc.Location = New System.Drawing.Point(13, 109)
        Me.P04_sels_DPIntBloc.Name = "P04_sels_DPIntBloc"
        Me.P04_sels_DPIntBloc.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPIntBloc.TabIndex = 61
        '
        'LogicalLabel44
        '
        Me.LogicalLabel44.AutoSize = True
        Me.LogicalLabel44.BackColor = System.Drawing.Color.White
        Me.LogicalLabel44.Location = New System.Drawing.Point(11, 96)
        Me.LogicalLabel44.Name = "LogicalLabel44"
        Me.LogicalLabel44.Size = New System.Drawing.Size(262, 13)
        Me.LogicalLabel44.TabIndex = 2
        Me.LogicalLabel44.Text = "Esiste l'interruttore termico automatico di blocco?"
        '
        'P04_sels_DPPresBloc
        '
        Me.P04_sels_DPPresBloc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DPPresBloc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DPPresBloc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DPPresBloc.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DPPresBloc.FormattingEnabled = True
        Me.P04_sels_DPPresBloc.ItemHeight = 19
        Me.P04_sels_DPPresBloc.Location = New System.Drawing.Point(13, 162)
        Me.P04_sels_DPPresBloc.Name = "P04_sels_DPPresBloc"
        Me.P04_sels_DPPresBloc.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DPPresBloc.TabIndex = 62
        '
        'LogicalLabel45
        '
        Me.LogicalLabel45.AutoSize = True
        Me.LogicalLabel45.BackColor = System.Drawing.Color.White
        Me.LogicalLabel45.Location = New System.Drawing.Point(11, 145)
        Me.LogicalLabel45.Name = "LogicalLabel45"
        Me.LogicalLabel45.Size = New System.Drawing.Size(163, 13)
        Me.LogicalLabel45.TabIndex = 4
        Me.LogicalLabel45.Text = "Esiste il pressostato di blocco?"
        '
        'P04_DPTar
        '
        Me.P04_DPTar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_DPTar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_DPTar.Location = New System.Drawing.Point(264, 158)
        Me.P04_DPTar.Name = "P04_DPTar"
        Me.P04_DPTar.Size = New System.Drawing.Size(74, 25)
        Me.P04_DPTar.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_DPTar.TabIndex = 63
        Me.P04_DPTar.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_DPTar.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_DPTar.ValoreMaxValidazione = 0.0R
        Me.P04_DPTar.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel47
        '
        Me.LogicalLabel47.AutoSize = True
        Me.LogicalLabel47.BackColor = System.Drawing.Color.White
        Me.LogicalLabel47.Location = New System.Drawing.Point(265, 145)
        Me.LogicalLabel47.Name = "LogicalLabel47"
        Me.LogicalLabel47.Size = New System.Drawing.Size(48, 13)
        Me.LogicalLabel47.TabIndex = 12
        Me.LogicalLabel47.Text = "Tarato a"
        '
        'ExpDispSistSpecCombSol
        '
        Me.ExpDispSistSpecCombSol.AutoSize = True
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.CtrTitolo9)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_Note)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel58)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_chk_CSScam)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_chk_CSDis)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_chk_CSRisc)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel57)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSCircNat)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel50)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSScar)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel51)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSFoc)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel52)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSAllAcu)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel53)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSAllOttico)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel54)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_sels_CSAria)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel55)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.P04_Allegati)
        Me.ExpDispSistSpecCombSol.Controls.Add(Me.LogicalLabel56)
        Me.ExpDispSistSpecCombSol.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpDispSistSpecCombSol.Location = New System.Drawing.Point(10, 2824)
        Me.ExpDispSistSpecCombSol.Name = "ExpDispSistSpecCombSol"
        Me.ExpDispSistSpecCombSol.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpDispSistSpecCombSol.Size = New System.Drawing.Size(837, 524)
        Me.ExpDispSistSpecCombSol.TabIndex = 8
        Me.ExpDispSistSpecCombSol.Text = "DISPOSITIVI E SISTEMI SPECIALI PER IMPIANTI ALIMENTATI A COMBUSTIBILE SOLIDO"
        '
        'CtrTitolo9
        '
        Me.CtrTitolo9.BackColor = System.Drawing.Color.White
        Me.CtrTitolo9.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo9.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo9.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo9.Name = "CtrTitolo9"
        Me.CtrTitolo9.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo9.TabIndex = 20
        Me.CtrTitolo9.Titolo = "INSTALLATORE"
        '
        'P04_Note
        '
        Me.P04_Note.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_Note.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_Note.Location = New System.Drawing.Point(13, 486)
        Me.P04_Note.Name = "P04_Note"
        Me.P04_Note.Size = New System.Drawing.Size(539, 25)
        Me.P04_Note.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.P04_Note.TabIndex = 77
        Me.P04_Note.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_Note.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_Note.ValoreMaxValidazione = 0.0R
        Me.P04_Note.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel58
        '
        Me.LogicalLabel58.AutoSize = True
        Me.LogicalLabel58.BackColor = System.Drawing.Color.White
        Me.LogicalLabel58.Location = New System.Drawing.Point(12, 470)
        Me.LogicalLabel58.Name = "LogicalLabel58"
        Me.LogicalLabel58.Size = New System.Drawing.Size(32, 13)
        Me.LogicalLabel58.TabIndex = 18
        Me.LogicalLabel58.Text = "Note"
        '
        'P04_chk_CSScam
        '
        Me.P04_chk_CSScam.AutoSize = True
        Me.P04_chk_CSScam.BackColor = System.Drawing.Color.White
        Me.P04_chk_CSScam.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_chk_CSScam.Location = New System.Drawing.Point(542, 226)
        Me.P04_chk_CSScam.Name = "P04_chk_CSScam"
        Me.P04_chk_CSScam.Size = New System.Drawing.Size(244, 23)
        Me.P04_chk_CSScam.TabIndex = 72
        Me.P04_chk_CSScam.Text = "Scambiatore di calore di emergenza"
        Me.P04_chk_CSScam.UseVisualStyleBackColor = False
        '
        'P04_chk_CSDis
        '
        Me.P04_chk_CSDis.AutoSize = True
        Me.P04_chk_CSDis.BackColor = System.Drawing.Color.White
        Me.P04_chk_CSDis.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_chk_CSDis.Location = New System.Drawing.Point(248, 226)
        Me.P04_chk_CSDis.Name = "P04_chk_CSDis"
        Me.P04_chk_CSDis.Size = New System.Drawing.Size(288, 23)
        Me.P04_chk_CSDis.TabIndex = 71
        Me.P04_chk_CSDis.Text = "Dispositivo di dissipazione potenza residua"
        Me.P04_chk_CSDis.UseVisualStyleBackColor = False
        '
        'P04_chk_CSRisc
        '
        Me.P04_chk_CSRisc.AutoSize = True
        Me.P04_chk_CSRisc.BackColor = System.Drawing.Color.White
        Me.P04_chk_CSRisc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_chk_CSRisc.Location = New System.Drawing.Point(15, 226)
        Me.P04_chk_CSRisc.Name = "P04_chk_CSRisc"
        Me.P04_chk_CSRisc.Size = New System.Drawing.Size(227, 23)
        Me.P04_chk_CSRisc.TabIndex = 70
        Me.P04_chk_CSRisc.Text = "Riscaldatore d'acqua di consumo"
        Me.P04_chk_CSRisc.UseVisualStyleBackColor = False
        '
        'LogicalLabel57
        '
        Me.LogicalLabel57.AutoSize = True
        Me.LogicalLabel57.BackColor = System.Drawing.Color.White
        Me.LogicalLabel57.Location = New System.Drawing.Point(12, 206)
        Me.LogicalLabel57.Name = "LogicalLabel57"
        Me.LogicalLabel57.Size = New System.Drawing.Size(151, 13)
        Me.LogicalLabel57.TabIndex = 6
        Me.LogicalLabel57.Text = "Il generatore è corredato di:"
        '
        'P04_sels_CSCircNat
        '
        Me.P04_sels_CSCircNat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSCircNat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSCircNat.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSCircNat.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSCircNat.FormattingEnabled = True
        Me.P04_sels_CSCircNat.ItemHeight = 19
        Me.P04_sels_CSCircNat.Location = New System.Drawing.Point(13, 276)
        Me.P04_sels_CSCircNat.Name = "P04_sels_CSCircNat"
        Me.P04_sels_CSCircNat.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSCircNat.TabIndex = 73
        '
        'LogicalLabel50
        '
        Me.LogicalLabel50.AutoSize = True
        Me.LogicalLabel50.BackColor = System.Drawing.Color.White
        Me.LogicalLabel50.Location = New System.Drawing.Point(12, 260)
        Me.LogicalLabel50.Name = "LogicalLabel50"
        Me.LogicalLabel50.Size = New System.Drawing.Size(474, 13)
        Me.LogicalLabel50.TabIndex = 10
        Me.LogicalLabel50.Text = "L'impianto è a circolazione naturale, senza organi di intercettazione sul circuit" & _
            "o dell'acqua?"
        '
        'P04_sels_CSScar
        '
        Me.P04_sels_CSScar.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSScar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSScar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSScar.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSScar.FormattingEnabled = True
        Me.P04_sels_CSScar.ItemHeight = 19
        Me.P04_sels_CSScar.Location = New System.Drawing.Point(13, 324)
        Me.P04_sels_CSScar.Name = "P04_sels_CSScar"
        Me.P04_sels_CSScar.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSScar.TabIndex = 74
        '
        'LogicalLabel51
        '
        Me.LogicalLabel51.AutoSize = True
        Me.LogicalLabel51.BackColor = System.Drawing.Color.White
        Me.LogicalLabel51.Location = New System.Drawing.Point(12, 308)
        Me.LogicalLabel51.Name = "LogicalLabel51"
        Me.LogicalLabel51.Size = New System.Drawing.Size(378, 13)
        Me.LogicalLabel51.TabIndex = 12
        Me.LogicalLabel51.Text = "Il riscaldatore (o lo scambiatore) è munito di scarico di sicurezza termico?"
        '
        'P04_sels_CSFoc
        '
        Me.P04_sels_CSFoc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSFoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSFoc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSFoc.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSFoc.FormattingEnabled = True
        Me.P04_sels_CSFoc.ItemHeight = 19
        Me.P04_sels_CSFoc.Location = New System.Drawing.Point(13, 380)
        Me.P04_sels_CSFoc.Name = "P04_sels_CSFoc"
        Me.P04_sels_CSFoc.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSFoc.TabIndex = 75
        '
        'LogicalLabel52
        '
        Me.LogicalLabel52.AutoSize = True
        Me.LogicalLabel52.BackColor = System.Drawing.Color.White
        Me.LogicalLabel52.Location = New System.Drawing.Point(12, 364)
        Me.LogicalLabel52.Name = "LogicalLabel52"
        Me.LogicalLabel52.Size = New System.Drawing.Size(498, 13)
        Me.LogicalLabel52.TabIndex = 14
        Me.LogicalLabel52.Text = "Il generatore è corredato di focolare meccanico, con adduzione meccanica del'ari" & _
            "a comburente?"
        '
        'P04_sels_CSAllAcu
        '
        Me.P04_sels_CSAllAcu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSAllAcu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSAllAcu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSAllAcu.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSAllAcu.FormattingEnabled = True
        Me.P04_sels_CSAllAcu.ItemHeight = 19
        Me.P04_sels_CSAllAcu.Location = New System.Drawing.Point(13, 56)
        Me.P04_sels_CSAllAcu.Name = "P04_sels_CSAllAcu"
        Me.P04_sels_CSAllAcu.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSAllAcu.TabIndex = 67
        '
        'LogicalLabel53
        '
        Me.LogicalLabel53.AutoSize = True
        Me.LogicalLabel53.BackColor = System.Drawing.Color.White
        Me.LogicalLabel53.Location = New System.Drawing.Point(12, 40)
        Me.LogicalLabel53.Name = "LogicalLabel53"
        Me.LogicalLabel53.Size = New System.Drawing.Size(207, 13)
        Me.LogicalLabel53.TabIndex = 0
        Me.LogicalLabel53.Text = "Esiste il dispositivo di allarme acustico?"
        '
    End Sub

End Class
