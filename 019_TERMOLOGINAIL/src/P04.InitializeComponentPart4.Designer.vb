Partial Class P04
    Inherits System.Windows.Forms.UserControl
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'P04_sels_CSAllOttico
        '
        Me.P04_sels_CSAllOttico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSAllOttico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSAllOttico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSAllOttico.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSAllOttico.FormattingEnabled = True
        Me.P04_sels_CSAllOttico.ItemHeight = 19
        Me.P04_sels_CSAllOttico.Location = New System.Drawing.Point(13, 110)
        Me.P04_sels_CSAllOttico.Name = "P04_sels_CSAllOttico"
        Me.P04_sels_CSAllOttico.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSAllOttico.TabIndex = 68
        '
        'LogicalLabel54
        '
        Me.LogicalLabel54.AutoSize = True
        Me.LogicalLabel54.BackColor = System.Drawing.Color.White
        Me.LogicalLabel54.Location = New System.Drawing.Point(12, 94)
        Me.LogicalLabel54.Name = "LogicalLabel54"
        Me.LogicalLabel54.Size = New System.Drawing.Size(195, 13)
        Me.LogicalLabel54.TabIndex = 2
        Me.LogicalLabel54.Text = "Esiste il dispositivo di allarme ottico?"
        '
        'P04_sels_CSAria
        '
        Me.P04_sels_CSAria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_CSAria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_CSAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_CSAria.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_CSAria.FormattingEnabled = True
        Me.P04_sels_CSAria.ItemHeight = 19
        Me.P04_sels_CSAria.Location = New System.Drawing.Point(13, 166)
        Me.P04_sels_CSAria.Name = "P04_sels_CSAria"
        Me.P04_sels_CSAria.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_CSAria.TabIndex = 69
        '
        'LogicalLabel55
        '
        Me.LogicalLabel55.AutoSize = True
        Me.LogicalLabel55.BackColor = System.Drawing.Color.White
        Me.LogicalLabel55.Location = New System.Drawing.Point(12, 150)
        Me.LogicalLabel55.Name = "LogicalLabel55"
        Me.LogicalLabel55.Size = New System.Drawing.Size(278, 13)
        Me.LogicalLabel55.TabIndex = 4
        Me.LogicalLabel55.Text = "Esiste il disp. di arresto autom. dell'aria comburente?"
        '
        'P04_Allegati
        '
        Me.P04_Allegati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_Allegati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_Allegati.Location = New System.Drawing.Point(13, 436)
        Me.P04_Allegati.Name = "P04_Allegati"
        Me.P04_Allegati.Size = New System.Drawing.Size(539, 25)
        Me.P04_Allegati.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_Allegati.TabIndex = 76
        Me.P04_Allegati.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_Allegati.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.P04_Allegati.ValoreMaxValidazione = 0.0R
        Me.P04_Allegati.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel56
        '
        Me.LogicalLabel56.AutoSize = True
        Me.LogicalLabel56.BackColor = System.Drawing.Color.White
        Me.LogicalLabel56.Location = New System.Drawing.Point(12, 420)
        Me.LogicalLabel56.Name = "LogicalLabel56"
        Me.LogicalLabel56.Size = New System.Drawing.Size(46, 13)
        Me.LogicalLabel56.TabIndex = 16
        Me.LogicalLabel56.Text = "Allegati"
        '
        'ExpVasoEspansioneChiuso
        '
        Me.ExpVasoEspansioneChiuso.AutoSize = True
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.CtrTitolo3)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.butSelezionaVasoChiuso)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_Modello)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_Fabbricante)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.ButtonX1)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel91)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel90)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel71)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_Nfabbrica)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel89)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel88)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel87)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel86)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel67)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_PorScar)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel70)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_SovrP)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel73)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_PresTar)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_DiaOri)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel75)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel85)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_Ncirc)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_selVaso_VC)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel84)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel61)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel62)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel63)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel64)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel65)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_NValvole)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel66)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel68)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_DiaTC)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel69)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel72)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_PresPT)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel74)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_sel_VC_Tipovalvole)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_PresP1)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_DisVS)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel76)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_Dis)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.P04_VC_CapTot)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel77)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel78)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel79)
        Me.ExpVasoEspansioneChiuso.Controls.Add(Me.LogicalLabel80)
        Me.ExpVasoEspansioneChiuso.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpVasoEspansioneChiuso.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ExpVasoEspansioneChiuso.Location = New System.Drawing.Point(10, 982)
        Me.ExpVasoEspansioneChiuso.Name = "ExpVasoEspansioneChiuso"
        Me.ExpVasoEspansioneChiuso.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpVasoEspansioneChiuso.Size = New System.Drawing.Size(837, 508)
        Me.ExpVasoEspansioneChiuso.TabIndex = 2
        Me.ExpVasoEspansioneChiuso.Text = "VASO DI ESPANSIONE CHIUSO"
        Me.ExpVasoEspansioneChiuso.Visible = False
        '
        'CtrTitolo3
        '
        Me.CtrTitolo3.BackColor = System.Drawing.Color.White
        Me.CtrTitolo3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo3.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo3.Name = "CtrTitolo3"
        Me.CtrTitolo3.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo3.TabIndex = 47
        Me.CtrTitolo3.Titolo = "INSTALLATORE"
        '
        'butSelezionaVasoChiuso
        '
        Me.butSelezionaVasoChiuso.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaVasoChiuso.BackColor = System.Drawing.Color.Transparent
        Me.butSelezionaVasoChiuso.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.butSelezionaVasoChiuso.Location = New System.Drawing.Point(537, 448)
        Me.butSelezionaVasoChiuso.Name = "butSelezionaVasoChiuso"
        Me.butSelezionaVasoChiuso.Size = New System.Drawing.Size(110, 23)
        Me.butSelezionaVasoChiuso.Text = "Seleziona vaso"
        Me.butSelezionaVasoChiuso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.butSelezionaVasoChiuso.TabIndex = 46
        '
        'P04_VC_Modello
        '
        Me.P04_VC_Modello.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_VC_Modello.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_Modello.ForeColor = System.Drawing.Color.Black
        Me.P04_VC_Modello.FormattingEnabled = True
        Me.P04_VC_Modello.ItemHeight = 18
        Me.P04_VC_Modello.Location = New System.Drawing.Point(197, 471)
        Me.P04_VC_Modello.Name = "P04_VC_Modello"
        Me.P04_VC_Modello.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_Modello.TabIndex = 39
        '
        'P04_VC_Fabbricante
        '
        Me.P04_VC_Fabbricante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_VC_Fabbricante.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_Fabbricante.ForeColor = System.Drawing.Color.Black
        Me.P04_VC_Fabbricante.FormattingEnabled = True
        Me.P04_VC_Fabbricante.ItemHeight = 18
        Me.P04_VC_Fabbricante.Location = New System.Drawing.Point(14, 471)
        Me.P04_VC_Fabbricante.Name = "P04_VC_Fabbricante"
        Me.P04_VC_Fabbricante.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_Fabbricante.TabIndex = 38
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.Image = My.Resources.Resources.calcolo
        Me.ButtonX1.Location = New System.Drawing.Point(529, 53)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(50, 30)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.TabIndex = 16
        '
        'LogicalLabel91
        '
        Me.LogicalLabel91.AutoSize = True
        Me.LogicalLabel91.BackColor = System.Drawing.Color.White
        Me.LogicalLabel91.Location = New System.Drawing.Point(321, 61)
        Me.LogicalLabel91.Name = "LogicalLabel91"
        Me.LogicalLabel91.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel91.TabIndex = 8
        Me.LogicalLabel91.Text = "m"
        '
        'LogicalLabel90
        '
        Me.LogicalLabel90.AutoSize = True
        Me.LogicalLabel90.BackColor = System.Drawing.Color.White
        Me.LogicalLabel90.Location = New System.Drawing.Point(507, 61)
        Me.LogicalLabel90.Name = "LogicalLabel90"
        Me.LogicalLabel90.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel90.TabIndex = 5
        Me.LogicalLabel90.Text = "m"
        '
        'LogicalLabel71
        '
        Me.LogicalLabel71.AutoSize = True
        Me.LogicalLabel71.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel71.Location = New System.Drawing.Point(121, 58)
        Me.LogicalLabel71.Name = "LogicalLabel71"
        Me.LogicalLabel71.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel71.TabIndex = 2
        Me.LogicalLabel71.Text = "l"
        '
        'P04_VC_Nfabbrica
        '
        Me.P04_VC_Nfabbrica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_Nfabbrica.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_Nfabbrica.Location = New System.Drawing.Point(359, 471)
        Me.P04_VC_Nfabbrica.Name = "P04_VC_Nfabbrica"
        Me.P04_VC_Nfabbrica.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_Nfabbrica.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_Nfabbrica.TabIndex = 40
        Me.P04_VC_Nfabbrica.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_Nfabbrica.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.P04_VC_Nfabbrica.ValoreMaxValidazione = 0.0R
        Me.P04_VC_Nfabbrica.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel89
        '
        Me.LogicalLabel89.AutoSize = True
        Me.LogicalLabel89.BackColor = System.Drawing.Color.White
        Me.LogicalLabel89.Location = New System.Drawing.Point(120, 396)
        Me.LogicalLabel89.Name = "LogicalLabel89"
        Me.LogicalLabel89.Size = New System.Drawing.Size(31, 13)
        Me.LogicalLabel89.TabIndex = 38
        Me.LogicalLabel89.Text = "kg/h"
        '
        'LogicalLabel88
        '
        Me.LogicalLabel88.AutoSize = True
        Me.LogicalLabel88.BackColor = System.Drawing.Color.White
        Me.LogicalLabel88.Location = New System.Drawing.Point(321, 339)
        Me.LogicalLabel88.Name = "LogicalLabel88"
        Me.LogicalLabel88.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel88.TabIndex = 35
        Me.LogicalLabel88.Text = "%"
        '
        'LogicalLabel87
        '
        Me.LogicalLabel87.AutoSize = True
        Me.LogicalLabel87.BackColor = System.Drawing.Color.White
        Me.LogicalLabel87.Location = New System.Drawing.Point(321, 284)
        Me.LogicalLabel87.Name = "LogicalLabel87"
        Me.LogicalLabel87.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel87.TabIndex = 29
        Me.LogicalLabel87.Text = "bar"
        '
        'LogicalLabel86
        '
        Me.LogicalLabel86.AutoSize = True
        Me.LogicalLabel86.BackColor = System.Drawing.Color.White
        Me.LogicalLabel86.Location = New System.Drawing.Point(321, 228)
        Me.LogicalLabel86.Name = "LogicalLabel86"
        Me.LogicalLabel86.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel86.TabIndex = 23
        Me.LogicalLabel86.Text = "mm"
        '
        'LogicalLabel67
        '
        Me.LogicalLabel67.AutoSize = True
        Me.LogicalLabel67.BackColor = System.Drawing.Color.White
        Me.LogicalLabel67.Location = New System.Drawing.Point(12, 375)
        Me.LogicalLabel67.Name = "LogicalLabel67"
        Me.LogicalLabel67.Size = New System.Drawing.Size(133, 13)
        Me.LogicalLabel67.TabIndex = 36
        Me.LogicalLabel67.Text = "Portata di scarico vapore"
        '
        'P04_VC_PorScar
        '
        Me.P04_VC_PorScar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_PorScar.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_PorScar.Location = New System.Drawing.Point(15, 391)
        Me.P04_VC_PorScar.Name = "P04_VC_PorScar"
        Me.P04_VC_PorScar.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_PorScar.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_PorScar.TabIndex = 37
        Me.P04_VC_PorScar.Text = "0"
        Me.P04_VC_PorScar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_PorScar.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_PorScar.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_PorScar.ValoreMaxValidazione = 0.0R
        Me.P04_VC_PorScar.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel70
        '
        Me.LogicalLabel70.AutoSize = True
        Me.LogicalLabel70.BackColor = System.Drawing.Color.White
        Me.LogicalLabel70.Location = New System.Drawing.Point(212, 318)
        Me.LogicalLabel70.Name = "LogicalLabel70"
        Me.LogicalLabel70.Size = New System.Drawing.Size(85, 13)
        Me.LogicalLabel70.TabIndex = 33
        Me.LogicalLabel70.Text = "Sovrapressione"
        '
        'P04_VC_SovrP
        '
        Me.P04_VC_SovrP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_SovrP.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_SovrP.Location = New System.Drawing.Point(215, 334)
        Me.P04_VC_SovrP.Name = "P04_VC_SovrP"
        Me.P04_VC_SovrP.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_SovrP.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_SovrP.TabIndex = 36
        Me.P04_VC_SovrP.Text = "0"
        Me.P04_VC_SovrP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_SovrP.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_SovrP.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_SovrP.ValoreMaxValidazione = 0.0R
        Me.P04_VC_SovrP.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel73
        '
        Me.LogicalLabel73.AutoSize = True
        Me.LogicalLabel73.BackColor = System.Drawing.Color.White
        Me.LogicalLabel73.Location = New System.Drawing.Point(215, 262)
        Me.LogicalLabel73.Name = "LogicalLabel73"
        Me.LogicalLabel73.Size = New System.Drawing.Size(113, 13)
        Me.LogicalLabel73.TabIndex = 27
        Me.LogicalLabel73.Text = "Pressione di taratura"
        '
        'P04_VC_PresTar
        '
        Me.P04_VC_PresTar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_PresTar.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_PresTar.Location = New System.Drawing.Point(215, 278)
        Me.P04_VC_PresTar.Name = "P04_VC_PresTar"
        Me.P04_VC_PresTar.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_PresTar.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_PresTar.TabIndex = 34
        Me.P04_VC_PresTar.Text = "0"
        Me.P04_VC_PresTar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_PresTar.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_PresTar.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_PresTar.ValoreMaxValidazione = 0.0R
        Me.P04_VC_PresTar.ValoreMinValidazione = 0.0R
        '
        'P04_VC_DiaOri
        '
        Me.P04_VC_DiaOri.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_DiaOri.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_DiaOri.Location = New System.Drawing.Point(215, 222)
        Me.P04_VC_DiaOri.Name = "P04_VC_DiaOri"
        Me.P04_VC_DiaOri.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_DiaOri.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_DiaOri.TabIndex = 32
        Me.P04_VC_DiaOri.Text = "0"
        Me.P04_VC_DiaOri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_DiaOri.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_DiaOri.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_DiaOri.ValoreMaxValidazione = 0.0R
        Me.P04_VC_DiaOri.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel75
        '
        Me.LogicalLabel75.AutoSize = True
        Me.LogicalLabel75.BackColor = System.Drawing.Color.White
        Me.LogicalLabel75.Location = New System.Drawing.Point(217, 206)
        Me.LogicalLabel75.Name = "LogicalLabel75"
        Me.LogicalLabel75.Size = New System.Drawing.Size(134, 13)
        Me.LogicalLabel75.TabIndex = 21
        Me.LogicalLabel75.Text = "Diametro interno orifizio"
        '
        'LogicalLabel85
        '
        Me.LogicalLabel85.AutoSize = True
        Me.LogicalLabel85.BackColor = System.Drawing.Color.White
        Me.LogicalLabel85.Location = New System.Drawing.Point(12, 150)
        Me.LogicalLabel85.Name = "LogicalLabel85"
        Me.LogicalLabel85.Size = New System.Drawing.Size(153, 13)
        Me.LogicalLabel85.TabIndex = 14
        Me.LogicalLabel85.Text = "Numero circuiti intercettabili"
        '
        'P04_VC_Ncirc
        '
        Me.P04_VC_Ncirc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_Ncirc.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_Ncirc.Location = New System.Drawing.Point(15, 166)
        Me.P04_VC_Ncirc.Name = "P04_VC_Ncirc"
        Me.P04_VC_Ncirc.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_Ncirc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_Ncirc.TabIndex = 29
        Me.P04_VC_Ncirc.Text = "0"
        Me.P04_VC_Ncirc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_Ncirc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_Ncirc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_Ncirc.ValoreMaxValidazione = 0.0R
        Me.P04_VC_Ncirc.ValoreMinValidazione = 0.0R
        '
        'P04_selVaso_VC
        '
        Me.P04_selVaso_VC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selVaso_VC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selVaso_VC.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_selVaso_VC.ForeColor = System.Drawing.Color.Black
        Me.P04_selVaso_VC.FormattingEnabled = True
        Me.P04_selVaso_VC.ItemHeight = 18
        Me.P04_selVaso_VC.Location = New System.Drawing.Point(15, 110)
        Me.P04_selVaso_VC.Name = "P04_selVaso_VC"
        Me.P04_selVaso_VC.Size = New System.Drawing.Size(100, 24)
        Me.P04_selVaso_VC.TabIndex = 27
        '
        'LogicalLabel84
        '
        Me.LogicalLabel84.AutoSize = True
        Me.LogicalLabel84.BackColor = System.Drawing.Color.White
        Me.LogicalLabel84.Location = New System.Drawing.Point(12, 94)
        Me.LogicalLabel84.Name = "LogicalLabel84"
        Me.LogicalLabel84.Size = New System.Drawing.Size(56, 13)
        Me.LogicalLabel84.TabIndex = 10
        Me.LogicalLabel84.Text = "Tipo vaso"
        '
        'LogicalLabel61
        '
        Me.LogicalLabel61.AutoSize = True
        Me.LogicalLabel61.BackColor = System.Drawing.Color.White
        Me.LogicalLabel61.Location = New System.Drawing.Point(12, 430)
        Me.LogicalLabel61.Name = "LogicalLabel61"
        Me.LogicalLabel61.Size = New System.Drawing.Size(266, 13)
        Me.LogicalLabel61.TabIndex = 39
        Me.LogicalLabel61.Text = "Dati per la compilazione della richiesta di collaudo"
        '
        'LogicalLabel62
        '
        Me.LogicalLabel62.AutoSize = True
        Me.LogicalLabel62.BackColor = System.Drawing.Color.White
        Me.LogicalLabel62.Location = New System.Drawing.Point(118, 340)
        Me.LogicalLabel62.Name = "LogicalLabel62"
        Me.LogicalLabel62.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel62.TabIndex = 32
        Me.LogicalLabel62.Text = "mm"
        '
        'LogicalLabel63
        '
        Me.LogicalLabel63.AutoSize = True
        Me.LogicalLabel63.BackColor = System.Drawing.Color.White
        Me.LogicalLabel63.Location = New System.Drawing.Point(118, 284)
        Me.LogicalLabel63.Name = "LogicalLabel63"
        Me.LogicalLabel63.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel63.TabIndex = 26
        Me.LogicalLabel63.Text = "bar"
        '
        'LogicalLabel64
        '
        Me.LogicalLabel64.AutoSize = True
        Me.LogicalLabel64.BackColor = System.Drawing.Color.White
        Me.LogicalLabel64.Location = New System.Drawing.Point(118, 228)
        Me.LogicalLabel64.Name = "LogicalLabel64"
        Me.LogicalLabel64.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel64.TabIndex = 20
        Me.LogicalLabel64.Text = "bar"
        '
        'LogicalLabel65
        '
        Me.LogicalLabel65.AutoSize = True
        Me.LogicalLabel65.BackColor = System.Drawing.Color.White
        Me.LogicalLabel65.Location = New System.Drawing.Point(212, 94)
        Me.LogicalLabel65.Name = "LogicalLabel65"
        Me.LogicalLabel65.Size = New System.Drawing.Size(119, 13)
        Me.LogicalLabel65.TabIndex = 12
        Me.LogicalLabel65.Text = "N° valvole di sicurezza"
        '
        'P04_VC_NValvole
        '
        Me.P04_VC_NValvole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_NValvole.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_NValvole.Location = New System.Drawing.Point(215, 110)
        Me.P04_VC_NValvole.Name = "P04_VC_NValvole"
        Me.P04_VC_NValvole.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_NValvole.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_NValvole.TabIndex = 28
        Me.P04_VC_NValvole.Text = "0"
        Me.P04_VC_NValvole.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_NValvole.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_NValvole.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_NValvole.ValoreMaxValidazione = 0.0R
        Me.P04_VC_NValvole.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel66
        '
        Me.LogicalLabel66.AutoSize = True
        Me.LogicalLabel66.BackColor = System.Drawing.Color.White
        Me.LogicalLabel66.Location = New System.Drawing.Point(356, 455)
        Me.LogicalLabel66.Name = "LogicalLabel66"
        Me.LogicalLabel66.Size = New System.Drawing.Size(64, 13)
        Me.LogicalLabel66.TabIndex = 44
        Me.LogicalLabel66.Text = "N° fabbrica"
        '
        'LogicalLabel68
        '
        Me.LogicalLabel68.AutoSize = True
        Me.LogicalLabel68.BackColor = System.Drawing.Color.White
        Me.LogicalLabel68.Location = New System.Drawing.Point(12, 318)
        Me.LogicalLabel68.Name = "LogicalLabel68"
        Me.LogicalLabel68.Size = New System.Drawing.Size(209, 13)
        Me.LogicalLabel68.TabIndex = 30
        Me.LogicalLabel68.Text = "Diametro interno tubo di collegamento"
        '
        'P04_VC_DiaTC
        '
        Me.P04_VC_DiaTC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_DiaTC.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_DiaTC.Location = New System.Drawing.Point(15, 334)
        Me.P04_VC_DiaTC.Name = "P04_VC_DiaTC"
        Me.P04_VC_DiaTC.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_DiaTC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_DiaTC.TabIndex = 35
        Me.P04_VC_DiaTC.Text = "0"
        Me.P04_VC_DiaTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_DiaTC.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_DiaTC.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_DiaTC.ValoreMaxValidazione = 0.0R
        Me.P04_VC_DiaTC.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel69
        '
        Me.LogicalLabel69.AutoSize = True
        Me.LogicalLabel69.BackColor = System.Drawing.Color.White
        Me.LogicalLabel69.Location = New System.Drawing.Point(194, 455)
        Me.LogicalLabel69.Name = "LogicalLabel69"
        Me.LogicalLabel69.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel69.TabIndex = 42
        Me.LogicalLabel69.Text = "Modello"
        '
        'LogicalLabel72
        '
        Me.LogicalLabel72.AutoSize = True
        Me.LogicalLabel72.BackColor = System.Drawing.Color.White
        Me.LogicalLabel72.Location = New System.Drawing.Point(12, 262)
        Me.LogicalLabel72.Name = "LogicalLabel72"
        Me.LogicalLabel72.Size = New System.Drawing.Size(99, 13)
        Me.LogicalLabel72.TabIndex = 24
        Me.LogicalLabel72.Text = "Pressione di targa"
        '
        'P04_VC_PresPT
        '
        Me.P04_VC_PresPT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_PresPT.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_PresPT.Location = New System.Drawing.Point(15, 278)
        Me.P04_VC_PresPT.Name = "P04_VC_PresPT"
        Me.P04_VC_PresPT.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_PresPT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_PresPT.TabIndex = 33
        Me.P04_VC_PresPT.Text = "0"
        Me.P04_VC_PresPT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_PresPT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_PresPT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_PresPT.ValoreMaxValidazione = 0.0R
        Me.P04_VC_PresPT.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel74
        '
        Me.LogicalLabel74.AutoSize = True
        Me.LogicalLabel74.BackColor = System.Drawing.Color.White
        Me.LogicalLabel74.Location = New System.Drawing.Point(12, 455)
        Me.LogicalLabel74.Name = "LogicalLabel74"
        Me.LogicalLabel74.Size = New System.Drawing.Size(68, 13)
        Me.LogicalLabel74.TabIndex = 40
        Me.LogicalLabel74.Text = "Fabbricante"
        '
        'P04_sel_VC_Tipovalvole
        '
        Me.P04_sel_VC_Tipovalvole.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sel_VC_Tipovalvole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sel_VC_Tipovalvole.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_sel_VC_Tipovalvole.ForeColor = System.Drawing.Color.Black
        Me.P04_sel_VC_Tipovalvole.FormattingEnabled = True
        Me.P04_sel_VC_Tipovalvole.ItemHeight = 18
        Me.P04_sel_VC_Tipovalvole.Location = New System.Drawing.Point(215, 166)
        Me.P04_sel_VC_Tipovalvole.Name = "P04_sel_VC_Tipovalvole"
        Me.P04_sel_VC_Tipovalvole.Size = New System.Drawing.Size(100, 24)
        Me.P04_sel_VC_Tipovalvole.TabIndex = 30
        '
        'P04_VC_PresP1
        '
        Me.P04_VC_PresP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_PresP1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_PresP1.Location = New System.Drawing.Point(15, 222)
        Me.P04_VC_PresP1.Name = "P04_VC_PresP1"
        Me.P04_VC_PresP1.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_PresP1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_PresP1.TabIndex = 31
        Me.P04_VC_PresP1.Text = "0"
        Me.P04_VC_PresP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_PresP1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_PresP1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_PresP1.ValoreMaxValidazione = 0.0R
        Me.P04_VC_PresP1.ValoreMinValidazione = 0.0R
        '
        'P04_VC_DisVS
        '
        Me.P04_VC_DisVS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_DisVS.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_DisVS.Location = New System.Drawing.Point(215, 55)
        Me.P04_VC_DisVS.Name = "P04_VC_DisVS"
        Me.P04_VC_DisVS.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_DisVS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_DisVS.TabIndex = 24
        Me.P04_VC_DisVS.Text = "0"
        Me.P04_VC_DisVS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_DisVS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_DisVS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_DisVS.ValoreMaxValidazione = 0.0R
        Me.P04_VC_DisVS.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel76
        '
        Me.LogicalLabel76.AutoSize = True
        Me.LogicalLabel76.BackColor = System.Drawing.Color.White
        Me.LogicalLabel76.Location = New System.Drawing.Point(212, 39)
        Me.LogicalLabel76.Name = "LogicalLabel76"
        Me.LogicalLabel76.Size = New System.Drawing.Size(180, 13)
        Me.LogicalLabel76.TabIndex = 6
        Me.LogicalLabel76.Text = "Dislivello valvola di sicurezza-vaso"
        '
        'P04_VC_Dis
        '
        Me.P04_VC_Dis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_Dis.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_Dis.Location = New System.Drawing.Point(401, 55)
        Me.P04_VC_Dis.Name = "P04_VC_Dis"
        Me.P04_VC_Dis.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_Dis.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_Dis.TabIndex = 25
        Me.P04_VC_Dis.Text = "0"
        Me.P04_VC_Dis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_Dis.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_Dis.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_Dis.ValoreMaxValidazione = 0.0R
        Me.P04_VC_Dis.ValoreMinValidazione = 0.0R
        '
        'P04_VC_CapTot
        '
        Me.P04_VC_CapTot.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_CapTot.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_CapTot.Location = New System.Drawing.Point(15, 55)
        Me.P04_VC_CapTot.Name = "P04_VC_CapTot"
        Me.P04_VC_CapTot.Size = New System.Drawing.Size(100, 24)
        Me.P04_VC_CapTot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.P04_VC_CapTot.TabIndex = 23
        Me.P04_VC_CapTot.Text = "0"
        Me.P04_VC_CapTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_CapTot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.P04_VC_CapTot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_CapTot.ValoreMaxValidazione = 0.0R
        Me.P04_VC_CapTot.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel77
        '
        Me.LogicalLabel77.AutoSize = True
        Me.LogicalLabel77.BackColor = System.Drawing.Color.White
        Me.LogicalLabel77.Location = New System.Drawing.Point(212, 150)
        Me.LogicalLabel77.Name = "LogicalLabel77"
        Me.LogicalLabel77.Size = New System.Drawing.Size(68, 13)
        Me.LogicalLabel77.TabIndex = 16
        Me.LogicalLabel77.Text = "Tipo valvola"
        '
        'LogicalLabel78
        '
        Me.LogicalLabel78.AutoSize = True
        Me.LogicalLabel78.BackColor = System.Drawing.Color.White
        Me.LogicalLabel78.Location = New System.Drawing.Point(398, 39)
        Me.LogicalLabel78.Name = "LogicalLabel78"
        Me.LogicalLabel78.Size = New System.Drawing.Size(209, 13)
        Me.LogicalLabel78.TabIndex = 3
        Me.LogicalLabel78.Text = "Dislivello sommità impianto-generatore"
        '
        'LogicalLabel79
        '
        Me.LogicalLabel79.AutoSize = True
        Me.LogicalLabel79.BackColor = System.Drawing.Color.White
        Me.LogicalLabel79.Location = New System.Drawing.Point(12, 206)
        Me.LogicalLabel79.Name = "LogicalLabel79"
        Me.LogicalLabel79.Size = New System.Drawing.Size(150, 13)
        Me.LogicalLabel79.TabIndex = 18
        Me.LogicalLabel79.Text = "Pressione iniziale P1 relativa"
        '
        'LogicalLabel80
        '
        Me.LogicalLabel80.AutoSize = True
        Me.LogicalLabel80.BackColor = System.Drawing.Color.White
        Me.LogicalLabel80.Location = New System.Drawing.Point(12, 39)
        Me.LogicalLabel80.Name = "LogicalLabel80"
        Me.LogicalLabel80.Size = New System.Drawing.Size(84, 13)
        Me.LogicalLabel80.TabIndex = 0
        Me.LogicalLabel80.Text = "Capacità totale"
        '
        'P04
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpDispSistSpecCombSol)
        Me.Controls.Add(Me.ExpDispProtezione)
        Me.Controls.Add(Me.ExpDispSicurezzaTemp)
        Me.Controls.Add(Me.ExpValvolaScaricoTermico)
        Me.Controls.Add(Me.ExpDispositiviControllo)
        Me.Controls.Add(Me.ExpValvolaTreVie)
        Me.Controls.Add(Me.ExpVasoEspansioneChiuso)
        Me.Controls.Add(Me.ExpVasoEspansioneAperto)
        Me.Controls.Add(Me.ExpDatiTecnici)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P04"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(857, 1811)
        Me.ExpValvolaTreVie.ResumeLayout(False)
        Me.ExpValvolaTreVie.PerformLayout()
        Me.ExpVasoEspansioneAperto.ResumeLayout(False)
        Me.ExpVasoEspansioneAperto.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelCalcolaTubazioneSicurezza.ResumeLayout(False)
        Me.PanelCalcolaTubazioneSicurezza.PerformLayout()
        Me.PanelCalcolaTuboCarico.ResumeLayout(False)
        Me.PanelCalcolaTuboCarico.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PanelCalcoloVasoAperto.ResumeLayout(False)
        Me.PanelCalcoloVasoAperto.PerformLayout()
        Me.ExpDatiTecnici.ResumeLayout(False)
        Me.ExpDatiTecnici.PerformLayout()
        CType(Me.tipBoxTipoVaso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipBoxSelezioneGeneratori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpDispSicurezzaTemp.ResumeLayout(False)
        Me.ExpDispSicurezzaTemp.PerformLayout()
        Me.ExpValvolaScaricoTermico.ResumeLayout(False)
        Me.ExpValvolaScaricoTermico.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelValvolaScaricoTermico.ResumeLayout(False)
        Me.PanelValvolaScaricoTermico.PerformLayout()
        Me.PanelCalcoloValScaricoTer.ResumeLayout(False)
        Me.PanelCalcoloValScaricoTer.PerformLayout()
        Me.PanelValvolaScaricoTermico2.ResumeLayout(False)
        Me.PanelValvolaScaricoTermico2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ExpDispositiviControllo.ResumeLayout(False)
        Me.ExpDispositiviControllo.PerformLayout()
        Me.ExpDispProtezione.ResumeLayout(False)
        Me.ExpDispProtezione.PerformLayout()
        Me.ExpDispSistSpecCombSol.ResumeLayout(False)
        Me.ExpDispSistSpecCombSol.PerformLayout()
        Me.ExpVasoEspansioneChiuso.ResumeLayout(False)
        Me.ExpVasoEspansioneChiuso.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
