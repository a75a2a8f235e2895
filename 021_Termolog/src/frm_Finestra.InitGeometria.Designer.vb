Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finestra))
        Me.lblUMAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMAltezzaSottoluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMAltezzaSottoluce.Name = "lblUMAltezzaSottoluce"
        resources.ApplyResources(Me.lblLambdaSottoluce, "lblLambdaSottoluce")
        Me.lblLambdaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblLambdaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLambdaSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLambdaSottoluce.Name = "lblLambdaSottoluce"
        resources.ApplyResources(Me.lblSpessoreSopraluce, "lblSpessoreSopraluce")
        Me.lblSpessoreSopraluce.BackColor = System.Drawing.Color.White
        Me.lblSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreSopraluce.Name = "lblSpessoreSopraluce"
        Me.txtAltezzaSottoluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtAltezzaSottoluce, "txtAltezzaSottoluce")
        Me.txtAltezzaSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaSottoluce.Name = "txtAltezzaSottoluce"
        Me.txtSpessoreSopraluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessoreSopraluce, "txtSpessoreSopraluce")
        Me.txtSpessoreSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessoreSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessoreSopraluce.Name = "txtSpessoreSopraluce"
        resources.ApplyResources(Me.chkSottoluce, "chkSottoluce")
        Me.chkSottoluce.BackColor = System.Drawing.Color.White
        Me.chkSottoluce.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottoluce.FocusCuesEnabled = False
        Me.chkSottoluce.Name = "chkSottoluce"
        Me.chkSottoluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.txtLambdaSopraluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtLambdaSopraluce, "txtLambdaSopraluce")
        Me.txtLambdaSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambdaSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambdaSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambdaSopraluce.Name = "txtLambdaSopraluce"
        resources.ApplyResources(Me.chkSottoluceOpaco, "chkSottoluceOpaco")
        Me.chkSottoluceOpaco.BackColor = System.Drawing.Color.White
        Me.chkSottoluceOpaco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottoluceOpaco.FocusCuesEnabled = False
        Me.chkSottoluceOpaco.Name = "chkSottoluceOpaco"
        Me.chkSottoluceOpaco.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.lblUMSpessoreSopraluce, "lblUMSpessoreSopraluce")
        Me.lblUMSpessoreSopraluce.BackColor = System.Drawing.Color.White
        Me.lblUMSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMSpessoreSopraluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMSpessoreSopraluce.Name = "lblUMSpessoreSopraluce"
        resources.ApplyResources(Me.lblUMLambdaSopraluce, "lblUMLambdaSopraluce")
        Me.lblUMLambdaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblUMLambdaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMLambdaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUMLambdaSopraluce.Name = "lblUMLambdaSopraluce"
        resources.ApplyResources(Me.lblUMAltezzaSopraluce, "lblUMAltezzaSopraluce")
        Me.lblUMAltezzaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblUMAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMAltezzaSopraluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMAltezzaSopraluce.Name = "lblUMAltezzaSopraluce"
        Me.txtSpessoreSottoluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessoreSottoluce, "txtSpessoreSottoluce")
        Me.txtSpessoreSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessoreSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessoreSottoluce.Name = "txtSpessoreSottoluce"
        resources.ApplyResources(Me.ExpPanelForma, "ExpPanelForma")
        Me.ExpPanelForma.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelForma.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelForma.Controls.Add(Me.PanelPanesGriglia)
        Me.ExpPanelForma.Controls.Add(Me.PanelPanes)
        Me.ExpPanelForma.Controls.Add(Me.PanelPercApribile)
        Me.ExpPanelForma.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpPanelForma.Controls.Add(Me.PanelDisegnoGeometria_Dimensioni)
        Me.ExpPanelForma.Controls.Add(Me.PanelForme)
        Me.ExpPanelForma.Controls.Add(Me.cmbTipoGeometria)
        Me.ExpPanelForma.Controls.Add(Me.Label69)
        Me.ExpPanelForma.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelForma.HideControlsWhenCollapsed = True
        Me.ExpPanelForma.Name = "ExpPanelForma"
        Me.ExpPanelForma.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelForma.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelForma.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelForma.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelForma.Style.GradientAngle = 90
        Me.ExpPanelForma.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelForma.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelForma.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelForma.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelForma.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelForma.TitleStyle.GradientAngle = 90
        '
        'PanelPanesGriglia
        '
        resources.ApplyResources(Me.PanelPanesGriglia, "PanelPanesGriglia")
        Me.PanelPanesGriglia.BackColor = System.Drawing.Color.White
        Me.PanelPanesGriglia.Name = "PanelPanesGriglia"
        '
        'PanelPanes
        '
        resources.ApplyResources(Me.PanelPanes, "PanelPanes")
        Me.PanelPanes.BackColor = System.Drawing.Color.White
        Me.PanelPanes.Controls.Add(Me.chkFinestraComplessa)
        Me.PanelPanes.Name = "PanelPanes"
        '
        'chkFinestraComplessa
        '
        resources.ApplyResources(Me.chkFinestraComplessa, "chkFinestraComplessa")
        Me.chkFinestraComplessa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFinestraComplessa.Name = "chkFinestraComplessa"
        Me.chkFinestraComplessa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelPercApribile
        '
        resources.ApplyResources(Me.PanelPercApribile, "PanelPercApribile")
        Me.PanelPercApribile.BackColor = System.Drawing.Color.White
        Me.PanelPercApribile.Controls.Add(Me.tipAreaApribile)
        Me.PanelPercApribile.Controls.Add(Me.Label39)
        Me.PanelPercApribile.Controls.Add(Me.labelk)
        Me.PanelPercApribile.Controls.Add(Me.txtUso_Perc)
        Me.PanelPercApribile.Name = "PanelPercApribile"
        '
        'tipAreaApribile
        '
        Me.tipAreaApribile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipAreaApribile.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipAreaApribile, "tipAreaApribile")
        Me.tipAreaApribile.Name = "tipAreaApribile"
        Me.tipAreaApribile.TabStop = False
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'labelk
        '
        resources.ApplyResources(Me.labelk, "labelk")
        Me.labelk.BackColor = System.Drawing.Color.White
        Me.labelk.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelk.Name = "labelk"
        '
        'txtUso_Perc
        '
        Me.txtUso_Perc.DecimalPlaces = 1
        resources.ApplyResources(Me.txtUso_Perc, "txtUso_Perc")
        Me.txtUso_Perc.Name = "txtUso_Perc"
        Me.txtUso_Perc.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_17, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_11, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLarghezza, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label62, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label89, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLarghezza2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_5, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label88, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel18, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label63, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltezza2, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label82, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessSup, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_9, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label61, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessInf, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label60, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessLatSinistro, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_10, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label58, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessLatDestro, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label59, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_18, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_21, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessDivOrizz, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label65, 6, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label72, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessDivVert, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label64, 6, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbNDivVert, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbNDivOrizz, 1, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        '_Label1_6
        '
        resources.ApplyResources(Me._Label1_6, "_Label1_6")
        Me._Label1_6.BackColor = System.Drawing.Color.White
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_6.Name = "_Label1_6"
        '
        '_Label1_3
        '
        resources.ApplyResources(Me._Label1_3, "_Label1_3")
        Me._Label1_3.BackColor = System.Drawing.Color.White
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Name = "_Label1_3"
        '
        '_Label1_17
        '
        resources.ApplyResources(Me._Label1_17, "_Label1_17")
        Me._Label1_17.BackColor = System.Drawing.Color.White
        Me._Label1_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_17.Name = "_Label1_17"
        '
        '_Label1_11
        '
        resources.ApplyResources(Me._Label1_11, "_Label1_11")
        Me._Label1_11.BackColor = System.Drawing.Color.White
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_11.Name = "_Label1_11"
        '
        'txtLarghezza
        '
        Me.txtLarghezza.AcceptsReturn = True
        resources.ApplyResources(Me.txtLarghezza, "txtLarghezza")
        Me.txtLarghezza.BackColor = System.Drawing.SystemColors.Window
        Me.txtLarghezza.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLarghezza.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLarghezza.Name = "txtLarghezza"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.BackColor = System.Drawing.Color.White
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Name = "Label62"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.White
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label89.Name = "Label89"
        '
        'txtLarghezza2
        '
        Me.txtLarghezza2.AcceptsReturn = True
        resources.ApplyResources(Me.txtLarghezza2, "txtLarghezza2")
        Me.txtLarghezza2.BackColor = System.Drawing.SystemColors.Window
        Me.txtLarghezza2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLarghezza2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLarghezza2.Name = "txtLarghezza2"
        '
        '_Label1_5
        '
        resources.ApplyResources(Me._Label1_5, "_Label1_5")
        Me._Label1_5.BackColor = System.Drawing.Color.White
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_5.Name = "_Label1_5"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.White
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.txtAltezza)
        Me.Panel18.Controls.Add(Me.txtNumLati)
        resources.ApplyResources(Me.Panel18, "Panel18")
        Me.Panel18.Name = "Panel18"
        '
        'txtAltezza
        '
        Me.txtAltezza.AcceptsReturn = True
        resources.ApplyResources(Me.txtAltezza, "txtAltezza")
        Me.txtAltezza.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezza.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezza.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezza.Name = "txtAltezza"
        '
        'txtNumLati
        '
        resources.ApplyResources(Me.txtNumLati, "txtNumLati")
        Me.txtNumLati.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtNumLati.Name = "txtNumLati"
        Me.txtNumLati.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.BackColor = System.Drawing.Color.White
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'txtAltezza2
        '
        Me.txtAltezza2.AcceptsReturn = True
        resources.ApplyResources(Me.txtAltezza2, "txtAltezza2")
        Me.txtAltezza2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezza2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezza2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezza2.Name = "txtAltezza2"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.BackColor = System.Drawing.Color.White
        Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.Name = "Label82"
        '
        'txtSpessSup
        '
        Me.txtSpessSup.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessSup, "txtSpessSup")
        Me.txtSpessSup.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessSup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessSup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessSup.Name = "txtSpessSup"
        '
        '_Label1_9
        '
        resources.ApplyResources(Me._Label1_9, "_Label1_9")
        Me._Label1_9.BackColor = System.Drawing.Color.White
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_9.Name = "_Label1_9"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Name = "Label61"
        '
        'txtSpessInf
        '
        Me.txtSpessInf.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessInf, "txtSpessInf")
        Me.txtSpessInf.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessInf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessInf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessInf.Name = "txtSpessInf"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.BackColor = System.Drawing.Color.White
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Name = "Label60"
        '
        'txtSpessLatSinistro
        '
        Me.txtSpessLatSinistro.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessLatSinistro, "txtSpessLatSinistro")
        Me.txtSpessLatSinistro.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessLatSinistro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessLatSinistro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessLatSinistro.Name = "txtSpessLatSinistro"
        '
        '_Label1_10
        '
        resources.ApplyResources(Me._Label1_10, "_Label1_10")
        Me._Label1_10.BackColor = System.Drawing.Color.White
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_10.Name = "_Label1_10"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.BackColor = System.Drawing.Color.White
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        '
        'txtSpessLatDestro
        '
        Me.txtSpessLatDestro.AcceptsReturn = True
        resources.ApplyResources(Me.txtSpessLatDestro, "txtSpessLatDestro")
        Me.txtSpessLatDestro.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessLatDestro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessLatDestro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessLatDestro.Name = "txtSpessLatDestro"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        '
        '_Label1_18
        '
        resources.ApplyResources(Me._Label1_18, "_Label1_18")
        Me._Label1_18.BackColor = System.Drawing.Color.White
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_18.Name = "_Label1_18"
        '
        '_Label1_21
        '
        resources.ApplyResources(Me._Label1_21, "_Label1_21")
        Me._Label1_21.BackColor = System.Drawing.Color.White
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_21.Name = "_Label1_21"
        '
        'txtSpessDivOrizz
        '
        resources.ApplyResources(Me.txtSpessDivOrizz, "txtSpessDivOrizz")
        Me.txtSpessDivOrizz.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessDivOrizz.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSpessDivOrizz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessDivOrizz.Name = "txtSpessDivOrizz"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.BackColor = System.Drawing.Color.White
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Name = "Label65"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.BackColor = System.Drawing.Color.White
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Name = "Label72"
        '
        'txtSpessDivVert
        '
        resources.ApplyResources(Me.txtSpessDivVert, "txtSpessDivVert")
        Me.txtSpessDivVert.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessDivVert.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSpessDivVert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessDivVert.Name = "txtSpessDivVert"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.BackColor = System.Drawing.Color.White
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Name = "Label64"
        '
        'cmbNDivVert
        '
        resources.ApplyResources(Me.cmbNDivVert, "cmbNDivVert")
        Me.cmbNDivVert.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNDivVert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNDivVert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNDivVert.Name = "cmbNDivVert"
        '
        'cmbNDivOrizz
        '
        resources.ApplyResources(Me.cmbNDivOrizz, "cmbNDivOrizz")
        Me.cmbNDivOrizz.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNDivOrizz.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNDivOrizz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNDivOrizz.Name = "cmbNDivOrizz"
        '
        'PanelDisegnoGeometria_Dimensioni
        '
        Me.PanelDisegnoGeometria_Dimensioni.BackColor = System.Drawing.Color.White
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.Line1)
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.Label118)
        resources.ApplyResources(Me.PanelDisegnoGeometria_Dimensioni, "PanelDisegnoGeometria_Dimensioni")
        Me.PanelDisegnoGeometria_Dimensioni.Name = "PanelDisegnoGeometria_Dimensioni"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel7)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel9)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel10)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel11)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel12)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel13)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel14)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel15)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'LinkLabel5
        '
        resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabStop = True
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'LinkLabel7
        '
        resources.ApplyResources(Me.LinkLabel7, "LinkLabel7")
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.TabStop = True
        '
        'LinkLabel8
        '
        resources.ApplyResources(Me.LinkLabel8, "LinkLabel8")
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel8.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.TabStop = True
        '
        'LinkLabel9
        '
        resources.ApplyResources(Me.LinkLabel9, "LinkLabel9")
        Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel9.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.TabStop = True
        '
        'LinkLabel10
        '
        resources.ApplyResources(Me.LinkLabel10, "LinkLabel10")
        Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel10.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.TabStop = True
        '
        'LinkLabel11
        '
        resources.ApplyResources(Me.LinkLabel11, "LinkLabel11")
        Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel11.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.TabStop = True
        '
        'LinkLabel12
        '
        resources.ApplyResources(Me.LinkLabel12, "LinkLabel12")
        Me.LinkLabel12.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel12.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.TabStop = True
        '
        'LinkLabel13
        '
        resources.ApplyResources(Me.LinkLabel13, "LinkLabel13")
        Me.LinkLabel13.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel13.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.TabStop = True
        '
        'LinkLabel14
        '
        resources.ApplyResources(Me.LinkLabel14, "LinkLabel14")
        Me.LinkLabel14.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel14.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel14.Name = "LinkLabel14"
        Me.LinkLabel14.TabStop = True
        '
        'LinkLabel15
        '
        resources.ApplyResources(Me.LinkLabel15, "LinkLabel15")
        Me.LinkLabel15.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel15.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel15.Name = "LinkLabel15"
        Me.LinkLabel15.TabStop = True
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        '
        'PanelForme
        '
        resources.ApplyResources(Me.PanelForme, "PanelForme")
        Me.PanelForme.BackColor = System.Drawing.Color.White
        Me.PanelForme.Controls.Add(Me.ButRettangolo)
        Me.PanelForme.Controls.Add(Me.ButTrapezioSimm)
        Me.PanelForme.Controls.Add(Me.ButTrapezio)
        Me.PanelForme.Controls.Add(Me.ButTriangolo)
        Me.PanelForme.Controls.Add(Me.ButPoligono)
        Me.PanelForme.Controls.Add(Me.ButValoriUtente)
        Me.PanelForme.Controls.Add(Me.ButCerchio)
        Me.PanelForme.Controls.Add(Me.ButArcoTriangolare)
        Me.PanelForme.Controls.Add(Me.ButEllisse)
        Me.PanelForme.Controls.Add(Me.ButOvale)
        Me.PanelForme.Controls.Add(Me.ButArcoSestoRibassato)
        Me.PanelForme.Controls.Add(Me.ButArcoATuttoSesto)
        Me.PanelForme.Controls.Add(Me.ButArcoSestoAcuto)
        Me.PanelForme.Name = "PanelForme"
        '
        'ButRettangolo
        '
        Me.ButRettangolo.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButRettangolo.BackColor = System.Drawing.Color.White
        Me.ButRettangolo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButRettangolo.HoverImage = My.Resources.Resources._01_finestra
        Me.ButRettangolo.Image = My.Resources.Resources._01_finestra_o
        Me.ButRettangolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        resources.ApplyResources(Me.ButRettangolo, "ButRettangolo")
        Me.ButRettangolo.Name = "ButRettangolo"
        Me.ButRettangolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButRettangolo.Tag = "0"
        '
        'ButTrapezioSimm
        '
        Me.ButTrapezioSimm.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTrapezioSimm.BackColor = System.Drawing.Color.White
        Me.ButTrapezioSimm.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButTrapezioSimm.HoverImage = My.Resources.Resources._02_finestra
        Me.ButTrapezioSimm.Image = My.Resources.Resources._02_finestra_o
        resources.ApplyResources(Me.ButTrapezioSimm, "ButTrapezioSimm")
        Me.ButTrapezioSimm.Name = "ButTrapezioSimm"
        Me.ButTrapezioSimm.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButTrapezioSimm.Tag = "1"
        '
        'ButTrapezio
        '
        Me.ButTrapezio.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTrapezio.BackColor = System.Drawing.Color.White
        Me.ButTrapezio.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButTrapezio.HoverImage = My.Resources.Resources._03_finestra
        Me.ButTrapezio.Image = My.Resources.Resources._03_finestra_o
        resources.ApplyResources(Me.ButTrapezio, "ButTrapezio")
        Me.ButTrapezio.Name = "ButTrapezio"
        Me.ButTrapezio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButTrapezio.Tag = "2"
        '
        'ButTriangolo
        '
        Me.ButTriangolo.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTriangolo.BackColor = System.Drawing.Color.White
        Me.ButTriangolo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButTriangolo.HoverImage = My.Resources.Resources._04_finestra
        Me.ButTriangolo.Image = My.Resources.Resources._04_finestra_o
        resources.ApplyResources(Me.ButTriangolo, "ButTriangolo")
        Me.ButTriangolo.Name = "ButTriangolo"
        Me.ButTriangolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButTriangolo.Tag = "3"
        '
        'ButPoligono
        '
        Me.ButPoligono.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButPoligono.BackColor = System.Drawing.Color.White
        Me.ButPoligono.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButPoligono.HoverImage = My.Resources.Resources._06_finestra
        Me.ButPoligono.Image = My.Resources.Resources._06_finestra_o
        resources.ApplyResources(Me.ButPoligono, "ButPoligono")
        Me.ButPoligono.Name = "ButPoligono"
        Me.ButPoligono.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButPoligono.Tag = "4"
        '
        'ButValoriUtente
        '
        Me.ButValoriUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButValoriUtente.BackColor = System.Drawing.Color.White
        Me.ButValoriUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButValoriUtente.HoverImage = My.Resources.Resources._13_finestra
        Me.ButValoriUtente.Image = My.Resources.Resources._13_finestra_o
        resources.ApplyResources(Me.ButValoriUtente, "ButValoriUtente")
        Me.ButValoriUtente.Name = "ButValoriUtente"
        Me.ButValoriUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButValoriUtente.Tag = "12"
        '
        'ButCerchio
        '
        Me.ButCerchio.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButCerchio.BackColor = System.Drawing.Color.White
        Me.ButCerchio.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButCerchio.HoverImage = My.Resources.Resources._07_finestra
        Me.ButCerchio.Image = My.Resources.Resources._07_finestra_o
        resources.ApplyResources(Me.ButCerchio, "ButCerchio")
        Me.ButCerchio.Name = "ButCerchio"
        Me.ButCerchio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButCerchio.Tag = "5"
        '
        'ButArcoTriangolare
        '
        Me.ButArcoTriangolare.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoTriangolare.BackColor = System.Drawing.Color.White
        Me.ButArcoTriangolare.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButArcoTriangolare.HoverImage = My.Resources.Resources._05_finestra
        Me.ButArcoTriangolare.Image = My.Resources.Resources._05_finestra_o
        resources.ApplyResources(Me.ButArcoTriangolare, "ButArcoTriangolare")
        Me.ButArcoTriangolare.Name = "ButArcoTriangolare"
        Me.ButArcoTriangolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButArcoTriangolare.Tag = "11"
        '
        'ButEllisse
        '
        Me.ButEllisse.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButEllisse.BackColor = System.Drawing.Color.White
        Me.ButEllisse.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButEllisse.HoverImage = My.Resources.Resources._08_finestra
        Me.ButEllisse.Image = My.Resources.Resources._08_finestra_o
        resources.ApplyResources(Me.ButEllisse, "ButEllisse")
        Me.ButEllisse.Name = "ButEllisse"
        Me.ButEllisse.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButEllisse.Tag = "6"
        '
        'ButOvale
        '
        Me.ButOvale.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButOvale.BackColor = System.Drawing.Color.White
        Me.ButOvale.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButOvale.HoverImage = My.Resources.Resources._09_finestra
        Me.ButOvale.Image = My.Resources.Resources._09_finestra_o
        resources.ApplyResources(Me.ButOvale, "ButOvale")
        Me.ButOvale.Name = "ButOvale"
        Me.ButOvale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButOvale.Tag = "7"
        '
        'ButArcoSestoRibassato
        '
        Me.ButArcoSestoRibassato.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoSestoRibassato.BackColor = System.Drawing.Color.White
        Me.ButArcoSestoRibassato.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButArcoSestoRibassato.HoverImage = My.Resources.Resources._12_finestra
        Me.ButArcoSestoRibassato.Image = My.Resources.Resources._12_finestra_o
        resources.ApplyResources(Me.ButArcoSestoRibassato, "ButArcoSestoRibassato")
        Me.ButArcoSestoRibassato.Name = "ButArcoSestoRibassato"
        Me.ButArcoSestoRibassato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButArcoSestoRibassato.Tag = "10"
        '
        'ButArcoATuttoSesto
        '
        Me.ButArcoATuttoSesto.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoATuttoSesto.BackColor = System.Drawing.Color.White
        Me.ButArcoATuttoSesto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButArcoATuttoSesto.HoverImage = My.Resources.Resources._10_finestra
        Me.ButArcoATuttoSesto.Image = My.Resources.Resources._10_finestra_o
        resources.ApplyResources(Me.ButArcoATuttoSesto, "ButArcoATuttoSesto")
        Me.ButArcoATuttoSesto.Name = "ButArcoATuttoSesto"
        Me.ButArcoATuttoSesto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButArcoATuttoSesto.Tag = "8"
        '
        'ButArcoSestoAcuto
        '
        Me.ButArcoSestoAcuto.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoSestoAcuto.BackColor = System.Drawing.Color.White
        Me.ButArcoSestoAcuto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButArcoSestoAcuto.HoverImage = My.Resources.Resources._11_finestra
        Me.ButArcoSestoAcuto.Image = My.Resources.Resources._11_finestra_o
        resources.ApplyResources(Me.ButArcoSestoAcuto, "ButArcoSestoAcuto")
        Me.ButArcoSestoAcuto.Name = "ButArcoSestoAcuto"
        Me.ButArcoSestoAcuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButArcoSestoAcuto.Tag = "9"
        '
        'cmbTipoGeometria
        '
        Me.cmbTipoGeometria.DisplayMember = "Text"
        Me.cmbTipoGeometria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeometria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeometria.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeometria.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoGeometria, "cmbTipoGeometria")
        Me.cmbTipoGeometria.Name = "cmbTipoGeometria"
        Me.cmbTipoGeometria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.BackColor = System.Drawing.Color.White
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Name = "Label69"
        '
        'TabPageVetroETElaio
        '
        Me.TabPageVetroETElaio.BackColor = System.Drawing.Color.White
        Me.TabPageVetroETElaio.Controls.Add(Me.PanelDrawVetroTelaio)
        Me.TabPageVetroETElaio.Controls.Add(Me.PanelDatiVetroTelaio)
        resources.ApplyResources(Me.TabPageVetroETElaio, "TabPageVetroETElaio")
        Me.TabPageVetroETElaio.ForeColor = System.Drawing.Color.Gray
        Me.TabPageVetroETElaio.Name = "TabPageVetroETElaio"
        Me.TabPageVetroETElaio.UseVisualStyleBackColor = True
        '
        'PanelDrawVetroTelaio
        '
        resources.ApplyResources(Me.PanelDrawVetroTelaio, "PanelDrawVetroTelaio")
        Me.PanelDrawVetroTelaio.Name = "PanelDrawVetroTelaio"
        '
        'PanelDatiVetroTelaio
        '
        resources.ApplyResources(Me.PanelDatiVetroTelaio, "PanelDatiVetroTelaio")
        Me.PanelDatiVetroTelaio.Controls.Add(Me.ExpPanelTelaio)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.ExpPanelTrasmittanzaLineica)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.ExpPanelSuperficieVetrata)
        Me.PanelDatiVetroTelaio.Name = "PanelDatiVetroTelaio"
        '
        'ExpPanelTelaio
        '
        resources.ApplyResources(Me.ExpPanelTelaio, "ExpPanelTelaio")
        Me.ExpPanelTelaio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelTelaio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelTelaio.Controls.Add(Me.ButLucchetto2C)
        Me.ExpPanelTelaio.Controls.Add(Me.Label56)
        Me.ExpPanelTelaio.Controls.Add(Me.Label14)
        Me.ExpPanelTelaio.Controls.Add(Me.Label52)
        Me.ExpPanelTelaio.Controls.Add(Me.cmbSpessore_Telaio)
        Me.ExpPanelTelaio.Controls.Add(Me.cmbTelaio_UNI)
        Me.ExpPanelTelaio.Controls.Add(Me.txtUf)
        Me.ExpPanelTelaio.Controls.Add(Me.cmbTipo_Telaio)
        Me.ExpPanelTelaio.Controls.Add(Me.lblSpessoreDistanza10077)
        Me.ExpPanelTelaio.Controls.Add(Me._Label1_40)
        Me.ExpPanelTelaio.Controls.Add(Me.cmbMaterialeTelaio_Telaio)
        Me.ExpPanelTelaio.Controls.Add(Me.Label22)
        Me.ExpPanelTelaio.Controls.Add(Me._Label1_27)
        Me.ExpPanelTelaio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelTelaio.HideControlsWhenCollapsed = True
        Me.ExpPanelTelaio.Name = "ExpPanelTelaio"
        Me.ExpPanelTelaio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTelaio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTelaio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelTelaio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelTelaio.Style.GradientAngle = 90
        Me.ExpPanelTelaio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTelaio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTelaio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelTelaio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelTelaio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelTelaio.TitleStyle.GradientAngle = 90
        '
        'ButLucchetto2C
        '
        Me.ButLucchetto2C.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2C.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2C.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButLucchetto2C.Image = My.Resources.Resources.lock_16
        resources.ApplyResources(Me.ButLucchetto2C, "ButLucchetto2C")
        Me.ButLucchetto2C.Name = "ButLucchetto2C"
        Me.ButLucchetto2C.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.BackColor = System.Drawing.Color.White
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Name = "Label56"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Name = "Label52"
        '
        'cmbSpessore_Telaio
        '
        Me.cmbSpessore_Telaio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSpessore_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbSpessore_Telaio, "cmbSpessore_Telaio")
        Me.cmbSpessore_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore_Telaio.Name = "cmbSpessore_Telaio"
        '
        'cmbTelaio_UNI
        '
        Me.cmbTelaio_UNI.DisplayMember = "Text"
        Me.cmbTelaio_UNI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio_UNI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTelaio_UNI, "cmbTelaio_UNI")
        Me.cmbTelaio_UNI.ForeColor = System.Drawing.Color.Black
        Me.cmbTelaio_UNI.FormattingEnabled = True
        Me.cmbTelaio_UNI.Name = "cmbTelaio_UNI"
        Me.cmbTelaio_UNI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtUf
        '
        Me.txtUf.AcceptsReturn = True
        Me.txtUf.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtUf.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUf, "txtUf")
        Me.txtUf.ForeColor = System.Drawing.Color.Black
        Me.txtUf.IsReadonly = True
        Me.txtUf.Name = "txtUf"
        Me.txtUf.ReadOnly = True
        Me.txtUf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtUf.TabStop = False
        Me.txtUf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtUf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtUf.ValoreMaxValidazione = 0R
        Me.txtUf.ValoreMinValidazione = 0R
        '
        'cmbTipo_Telaio
        '
        Me.cmbTipo_Telaio.DisplayMember = "Text"
        Me.cmbTipo_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo_Telaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo_Telaio, "cmbTipo_Telaio")
        Me.cmbTipo_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo_Telaio.FormattingEnabled = True
        Me.cmbTipo_Telaio.Name = "cmbTipo_Telaio"
        Me.cmbTipo_Telaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblSpessoreDistanza10077
        '
        resources.ApplyResources(Me.lblSpessoreDistanza10077, "lblSpessoreDistanza10077")
        Me.lblSpessoreDistanza10077.BackColor = System.Drawing.Color.White
        Me.lblSpessoreDistanza10077.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreDistanza10077.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreDistanza10077.Name = "lblSpessoreDistanza10077"
        '
        '_Label1_40
        '
        resources.ApplyResources(Me._Label1_40, "_Label1_40")
        Me._Label1_40.BackColor = System.Drawing.Color.White
        Me._Label1_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_40.Name = "_Label1_40"
        '
        'cmbMaterialeTelaio_Telaio
        '
        Me.cmbMaterialeTelaio_Telaio.DisplayMember = "Text"
        Me.cmbMaterialeTelaio_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTelaio_Telaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMaterialeTelaio_Telaio, "cmbMaterialeTelaio_Telaio")
        Me.cmbMaterialeTelaio_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTelaio_Telaio.FormattingEnabled = True
        Me.cmbMaterialeTelaio_Telaio.Name = "cmbMaterialeTelaio_Telaio"
        Me.cmbMaterialeTelaio_Telaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        '_Label1_27
        '
        resources.ApplyResources(Me._Label1_27, "_Label1_27")
        Me._Label1_27.BackColor = System.Drawing.Color.White
        Me._Label1_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_27.Name = "_Label1_27"
        '
        'ExpPanelTrasmittanzaLineica
        '
        resources.ApplyResources(Me.ExpPanelTrasmittanzaLineica, "ExpPanelTrasmittanzaLineica")
        Me.ExpPanelTrasmittanzaLineica.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelTrasmittanzaLineica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.ButLucchetto2B)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me._Label1_41)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me._Label1_26)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.Label17)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.txtPsi_g)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.Label21)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.Label18)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.Label26)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.cmbProprieta_Vetro)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.cmbMaterialeTelaio_Vetro)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me.cmbDistanziatore_Vetro)
        Me.ExpPanelTrasmittanzaLineica.Controls.Add(Me._Label7_5)
        Me.ExpPanelTrasmittanzaLineica.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelTrasmittanzaLineica.HideControlsWhenCollapsed = True
        Me.ExpPanelTrasmittanzaLineica.Name = "ExpPanelTrasmittanzaLineica"
        Me.ExpPanelTrasmittanzaLineica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTrasmittanzaLineica.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTrasmittanzaLineica.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelTrasmittanzaLineica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelTrasmittanzaLineica.Style.GradientAngle = 90
    End Sub

End Class
