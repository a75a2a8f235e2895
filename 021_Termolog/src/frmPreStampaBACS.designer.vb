<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreStampaBACS
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CANCEL_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelTBM = New System.Windows.Forms.Panel
        Me.txtInstallateTBM = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliTBM = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.PanelL = New System.Windows.Forms.Panel
        Me.txtInstallateL = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliL = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.PanelV = New System.Windows.Forms.Panel
        Me.txtInstallateV = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliV = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.PanelC = New System.Windows.Forms.Panel
        Me.txtInstallateC = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliC = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.PanelW = New System.Windows.Forms.Panel
        Me.txtInstallateW = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliW = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.PanelH = New System.Windows.Forms.Panel
        Me.txtInstallateH = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliH = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.PanelFin = New System.Windows.Forms.Panel
        Me.txtInstallateFin = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtNonApplicabiliFin = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label9 = New System.Windows.Forms.Label
        Me.LookupCertificatore = New Termolog.Archivi.Lookup.ComboAnagrafica
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbOggettoAttestato = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtInfoAgg = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtAltro = New System.Windows.Forms.TextBox
        Me.chkAltro = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkModifica = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkRistrutturazione = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkNuovo = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.PanelTBM.SuspendLayout()
        Me.PanelL.SuspendLayout()
        Me.PanelV.SuspendLayout()
        Me.PanelC.SuspendLayout()
        Me.PanelW.SuspendLayout()
        Me.PanelH.SuspendLayout()
        Me.PanelFin.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CANCEL_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(642, 452)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'CANCEL_Button
        '
        Me.CANCEL_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CANCEL_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CANCEL_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CANCEL_Button.Location = New System.Drawing.Point(76, 3)
        Me.CANCEL_Button.Name = "CANCEL_Button"
        Me.CANCEL_Button.Size = New System.Drawing.Size(67, 23)
        Me.CANCEL_Button.TabIndex = 1
        Me.CANCEL_Button.Text = "Annulla"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Compila"
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.AutoScroll = True
        Me.TabPageAdv2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv2.Location = New System.Drawing.Point(1, 26)
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.Size = New System.Drawing.Size(774, 410)
        Me.TabPageAdv2.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv2.TabIndex = 2
        Me.TabPageAdv2.Text = "Note per l'asseverazione"
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.PanelTBM, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelL, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelV, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelC, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelW, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelH, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PanelFin, 0, 5)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(757, 1407)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'PanelTBM
        '
        Me.PanelTBM.AutoSize = True
        Me.PanelTBM.Controls.Add(Me.txtInstallateTBM)
        Me.PanelTBM.Controls.Add(Me.Label24)
        Me.PanelTBM.Controls.Add(Me.txtNonApplicabiliTBM)
        Me.PanelTBM.Controls.Add(Me.Label25)
        Me.PanelTBM.Controls.Add(Me.Label26)
        Me.PanelTBM.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTBM.Location = New System.Drawing.Point(3, 1209)
        Me.PanelTBM.Name = "PanelTBM"
        Me.PanelTBM.Size = New System.Drawing.Size(751, 195)
        Me.PanelTBM.TabIndex = 6
        '
        'txtInstallateTBM
        '
        Me.txtInstallateTBM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateTBM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateTBM.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateTBM.Multiline = True
        Me.txtInstallateTBM.Name = "txtInstallateTBM"
        Me.txtInstallateTBM.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateTBM.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateTBM.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(20, 110)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 19)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Funzioni installate"
        '
        'txtNonApplicabiliTBM
        '
        Me.txtNonApplicabiliTBM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliTBM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliTBM.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliTBM.Multiline = True
        Me.txtNonApplicabiliTBM.Name = "txtNonApplicabiliTBM"
        Me.txtNonApplicabiliTBM.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliTBM.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliTBM.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(20, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(224, 19)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Funzioni di controllo non applicabili"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(6, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(379, 19)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "7 Sistemi di supervisione e controllo degli edifici (TBM)"
        '
        'PanelL
        '
        Me.PanelL.AutoSize = True
        Me.PanelL.Controls.Add(Me.txtInstallateL)
        Me.PanelL.Controls.Add(Me.Label21)
        Me.PanelL.Controls.Add(Me.txtNonApplicabiliL)
        Me.PanelL.Controls.Add(Me.Label22)
        Me.PanelL.Controls.Add(Me.Label23)
        Me.PanelL.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelL.Location = New System.Drawing.Point(3, 807)
        Me.PanelL.Name = "PanelL"
        Me.PanelL.Size = New System.Drawing.Size(751, 195)
        Me.PanelL.TabIndex = 4
        '
        'txtInstallateL
        '
        Me.txtInstallateL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateL.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateL.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateL.Multiline = True
        Me.txtInstallateL.Name = "txtInstallateL"
        Me.txtInstallateL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateL.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateL.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(20, 110)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(118, 19)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Funzioni installate"
        '
        'txtNonApplicabiliL
        '
        Me.txtNonApplicabiliL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliL.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliL.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliL.Multiline = True
        Me.txtNonApplicabiliL.Name = "txtNonApplicabiliL"
        Me.txtNonApplicabiliL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliL.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliL.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(20, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(224, 19)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Funzioni di controllo non applicabili"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(6, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(226, 19)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = ChrW(&H200B) & "5 Regolazione dell'illuminazione"
        '
        'PanelV
        '
        Me.PanelV.AutoSize = True
        Me.PanelV.Controls.Add(Me.txtInstallateV)
        Me.PanelV.Controls.Add(Me.Label15)
        Me.PanelV.Controls.Add(Me.txtNonApplicabiliV)
        Me.PanelV.Controls.Add(Me.Label16)
        Me.PanelV.Controls.Add(Me.Label17)
        Me.PanelV.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelV.Location = New System.Drawing.Point(3, 606)
        Me.PanelV.Name = "PanelV"
        Me.PanelV.Size = New System.Drawing.Size(751, 195)
        Me.PanelV.TabIndex = 3
        '
        'txtInstallateV
        '
        Me.txtInstallateV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateV.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateV.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateV.Multiline = True
        Me.txtInstallateV.Name = "txtInstallateV"
        Me.txtInstallateV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateV.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateV.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(20, 110)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(118, 19)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Funzioni installate"
        '
        'txtNonApplicabiliV
        '
        Me.txtNonApplicabiliV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliV.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliV.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliV.Multiline = True
        Me.txtNonApplicabiliV.Name = "txtNonApplicabiliV"
        Me.txtNonApplicabiliV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliV.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliV.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(20, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(224, 19)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Funzioni di controllo non applicabili"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(6, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(406, 19)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "4 Controllo della ventilazione e del condizionamento d'aria" & ChrW(&H200B)
        '
        'PanelC
        '
        Me.PanelC.AutoSize = True
        Me.PanelC.Controls.Add(Me.txtInstallateC)
        Me.PanelC.Controls.Add(Me.Label12)
        Me.PanelC.Controls.Add(Me.txtNonApplicabiliC)
        Me.PanelC.Controls.Add(Me.Label13)
        Me.PanelC.Controls.Add(Me.Label14)
        Me.PanelC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelC.Location = New System.Drawing.Point(3, 405)
        Me.PanelC.Name = "PanelC"
        Me.PanelC.Size = New System.Drawing.Size(751, 195)
        Me.PanelC.TabIndex = 2
        '
        'txtInstallateC
        '
        Me.txtInstallateC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateC.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateC.Multiline = True
        Me.txtInstallateC.Name = "txtInstallateC"
        Me.txtInstallateC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateC.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateC.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 19)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Funzioni installate"
        '
        'txtNonApplicabiliC
        '
        Me.txtNonApplicabiliC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliC.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliC.Multiline = True
        Me.txtNonApplicabiliC.Name = "txtNonApplicabiliC"
        Me.txtNonApplicabiliC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliC.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliC.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(20, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 19)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Funzioni di controllo non applicabili"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(6, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(215, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "3 Controllo del raffrescamento"
        '
        'PanelW
        '
        Me.PanelW.AutoSize = True
        Me.PanelW.Controls.Add(Me.txtInstallateW)
        Me.PanelW.Controls.Add(Me.Label8)
        Me.PanelW.Controls.Add(Me.txtNonApplicabiliW)
        Me.PanelW.Controls.Add(Me.Label10)
        Me.PanelW.Controls.Add(Me.Label11)
        Me.PanelW.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelW.Location = New System.Drawing.Point(3, 204)
        Me.PanelW.Name = "PanelW"
        Me.PanelW.Size = New System.Drawing.Size(751, 195)
        Me.PanelW.TabIndex = 1
        '
        'txtInstallateW
        '
        Me.txtInstallateW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateW.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateW.Multiline = True
        Me.txtInstallateW.Name = "txtInstallateW"
        Me.txtInstallateW.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateW.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateW.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(20, 110)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 19)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Funzioni installate"
        '
        'txtNonApplicabiliW
        '
        Me.txtNonApplicabiliW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliW.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliW.Multiline = True
        Me.txtNonApplicabiliW.Name = "txtNonApplicabiliW"
        Me.txtNonApplicabiliW.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliW.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliW.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(20, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 19)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Funzioni di controllo non applicabili"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(381, 19)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "2 Controllo della mandata di acqua calda sanitaria (acs)"
        '
        'PanelH
        '
        Me.PanelH.AutoSize = True
        Me.PanelH.Controls.Add(Me.txtInstallateH)
        Me.PanelH.Controls.Add(Me.Label7)
        Me.PanelH.Controls.Add(Me.txtNonApplicabiliH)
        Me.PanelH.Controls.Add(Me.Label6)
        Me.PanelH.Controls.Add(Me.Label5)
        Me.PanelH.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelH.Location = New System.Drawing.Point(3, 3)
        Me.PanelH.Name = "PanelH"
        Me.PanelH.Size = New System.Drawing.Size(751, 195)
        Me.PanelH.TabIndex = 0
        '
        'txtInstallateH
        '
        Me.txtInstallateH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateH.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateH.Multiline = True
        Me.txtInstallateH.Name = "txtInstallateH"
        Me.txtInstallateH.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateH.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateH.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(20, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 19)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Funzioni installate"
        '
        'txtNonApplicabiliH
        '
        Me.txtNonApplicabiliH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliH.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliH.Multiline = True
        Me.txtNonApplicabiliH.Name = "txtNonApplicabiliH"
        Me.txtNonApplicabiliH.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliH.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliH.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(224, 19)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Funzioni di controllo non applicabili"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "1 Controllo del riscaldamento"
        '
        'PanelFin
        '
        Me.PanelFin.AutoSize = True
        Me.PanelFin.Controls.Add(Me.txtInstallateFin)
        Me.PanelFin.Controls.Add(Me.Label18)
        Me.PanelFin.Controls.Add(Me.txtNonApplicabiliFin)
        Me.PanelFin.Controls.Add(Me.Label19)
        Me.PanelFin.Controls.Add(Me.Label20)
        Me.PanelFin.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFin.Location = New System.Drawing.Point(3, 1008)
        Me.PanelFin.Name = "PanelFin"
        Me.PanelFin.Size = New System.Drawing.Size(751, 195)
        Me.PanelFin.TabIndex = 5
        '
        'txtInstallateFin
        '
        Me.txtInstallateFin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstallateFin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInstallateFin.Location = New System.Drawing.Point(24, 132)
        Me.txtInstallateFin.Multiline = True
        Me.txtInstallateFin.Name = "txtInstallateFin"
        Me.txtInstallateFin.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstallateFin.Size = New System.Drawing.Size(724, 60)
        Me.txtInstallateFin.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(20, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(118, 19)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Funzioni installate"
        '
        'txtNonApplicabiliFin
        '
        Me.txtNonApplicabiliFin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNonApplicabiliFin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNonApplicabiliFin.Location = New System.Drawing.Point(24, 47)
        Me.txtNonApplicabiliFin.Multiline = True
        Me.txtNonApplicabiliFin.Name = "txtNonApplicabiliFin"
        Me.txtNonApplicabiliFin.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonApplicabiliFin.Size = New System.Drawing.Size(724, 60)
        Me.txtNonApplicabiliFin.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(20, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 19)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Funzioni di controllo non applicabili"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(6, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(249, 19)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "6 Controllo delle schermature solari"
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.AutoScroll = True
        Me.TabPageAdv1.Controls.Add(Me.Panel1)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Location = New System.Drawing.Point(1, 26)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.Size = New System.Drawing.Size(774, 410)
        Me.TabPageAdv1.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdv1.TabIndex = 1
        Me.TabPageAdv1.Text = "Informazioni principali"
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(766, 402)
        Me.Panel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LookupCertificatore, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbOggettoAttestato, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbUI, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfoAgg, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(766, 402)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Tecnico certificatore"
        '
        'LookupCertificatore
        '
        Me.LookupCertificatore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LookupCertificatore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LookupCertificatore.BackColor = System.Drawing.Color.White
        Me.LookupCertificatore.CampoID = "IDAnagrafica"
        Me.LookupCertificatore.CampoRicerca = "Anagrafica"
        Me.LookupCertificatore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LookupCertificatore.ID = -1
        Me.LookupCertificatore.Location = New System.Drawing.Point(183, 4)
        Me.LookupCertificatore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LookupCertificatore.MinimumSize = New System.Drawing.Size(60, 25)
        Me.LookupCertificatore.Name = "LookupCertificatore"
        Me.LookupCertificatore.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.LookupCertificatore.Size = New System.Drawing.Size(580, 27)
        Me.LookupCertificatore.TabIndex = 1
        Me.LookupCertificatore.TextRicerca = Nothing
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Oggetto attestato"
        '
        'cmbOggettoAttestato
        '
        Me.cmbOggettoAttestato.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbOggettoAttestato.DisplayMember = "Text"
        Me.cmbOggettoAttestato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOggettoAttestato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOggettoAttestato.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbOggettoAttestato.ForeColor = System.Drawing.Color.Black
        Me.cmbOggettoAttestato.FormattingEnabled = True
        Me.cmbOggettoAttestato.ItemHeight = 19
        Me.cmbOggettoAttestato.Location = New System.Drawing.Point(183, 69)
        Me.cmbOggettoAttestato.Name = "cmbOggettoAttestato"
        Me.cmbOggettoAttestato.Size = New System.Drawing.Size(580, 25)
        Me.cmbOggettoAttestato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbOggettoAttestato.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Unità immobiliare"
        '
        'cmbUI
        '
        Me.cmbUI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 19
        Me.cmbUI.Location = New System.Drawing.Point(183, 38)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(580, 25)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUI.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(146, 25)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tipologia di intervento"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label4, 2)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(200, 25)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Note e specificazioni aggiuntive"
        '
        'txtInfoAgg
        '
        Me.txtInfoAgg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInfoAgg, 4)
        Me.txtInfoAgg.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInfoAgg.Location = New System.Drawing.Point(3, 237)
        Me.txtInfoAgg.Multiline = True
        Me.txtInfoAgg.Name = "txtInfoAgg"
        Me.txtInfoAgg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfoAgg.Size = New System.Drawing.Size(760, 162)
        Me.txtInfoAgg.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.txtAltro)
        Me.Panel2.Controls.Add(Me.chkAltro)
        Me.Panel2.Controls.Add(Me.chkModifica)
        Me.Panel2.Controls.Add(Me.chkRistrutturazione)
        Me.Panel2.Controls.Add(Me.chkNuovo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(183, 100)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(580, 106)
        Me.Panel2.TabIndex = 7
        '
        'txtAltro
        '
        Me.txtAltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAltro.Location = New System.Drawing.Point(285, 78)
        Me.txtAltro.Name = "txtAltro"
        Me.txtAltro.Size = New System.Drawing.Size(295, 25)
        Me.txtAltro.TabIndex = 4
        '
        'chkAltro
        '
        Me.chkAltro.AutoSize = True
        '
        '
        '
        Me.chkAltro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltro.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAltro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAltro.Location = New System.Drawing.Point(3, 81)
        Me.chkAltro.Name = "chkAltro"
        Me.chkAltro.Size = New System.Drawing.Size(276, 20)
        Me.chkAltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAltro.TabIndex = 3
        Me.chkAltro.Text = "Altro (vedi note e specificazioni aggiuntive)"
        '
        'chkModifica
        '
        Me.chkModifica.AutoSize = True
        '
        '
        '
        Me.chkModifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkModifica.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkModifica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkModifica.Location = New System.Drawing.Point(3, 55)
        Me.chkModifica.Name = "chkModifica"
        Me.chkModifica.Size = New System.Drawing.Size(189, 20)
        Me.chkModifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkModifica.TabIndex = 2
        Me.chkModifica.Text = "Modifica BACS pre-esistente"
        '
        'chkRistrutturazione
        '
        Me.chkRistrutturazione.AutoSize = True
        '
        '
        '
        Me.chkRistrutturazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRistrutturazione.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkRistrutturazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRistrutturazione.Location = New System.Drawing.Point(3, 29)
        Me.chkRistrutturazione.Name = "chkRistrutturazione"
        Me.chkRistrutturazione.Size = New System.Drawing.Size(162, 20)
        Me.chkRistrutturazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRistrutturazione.TabIndex = 1
        Me.chkRistrutturazione.Text = "Ristrutturazione edificio"
        '
        'chkNuovo
        '
        Me.chkNuovo.AutoSize = True
        '
        '
        '
        Me.chkNuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNuovo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkNuovo.Location = New System.Drawing.Point(3, 3)
        Me.chkNuovo.Name = "chkNuovo"
        Me.chkNuovo.Size = New System.Drawing.Size(108, 20)
        Me.chkNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkNuovo.TabIndex = 0
        Me.chkNuovo.Text = "Nuovo edificio"
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlAdv1.BackColor = System.Drawing.Color.White
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(776, 437)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Location = New System.Drawing.Point(12, 12)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.Size = New System.Drawing.Size(776, 437)
        Me.TabControlAdv1.TabIndex = 0
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'frmPreStampaBACS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 493)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreStampaBACS"
        Me.Text = "Compila asseverazione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabPageAdv2.ResumeLayout(False)
        Me.TabPageAdv2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.PanelTBM.ResumeLayout(False)
        Me.PanelTBM.PerformLayout()
        Me.PanelL.ResumeLayout(False)
        Me.PanelL.PerformLayout()
        Me.PanelV.ResumeLayout(False)
        Me.PanelV.PerformLayout()
        Me.PanelC.ResumeLayout(False)
        Me.PanelC.PerformLayout()
        Me.PanelW.ResumeLayout(False)
        Me.PanelW.PerformLayout()
        Me.PanelH.ResumeLayout(False)
        Me.PanelH.PerformLayout()
        Me.PanelFin.ResumeLayout(False)
        Me.PanelFin.PerformLayout()
        Me.TabPageAdv1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CANCEL_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents cmbOggettoAttestato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LookupCertificatore As Termolog.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtInfoAgg As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkAltro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkModifica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRistrutturazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkNuovo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtAltro As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelH As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliH As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelL As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateL As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliL As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelV As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateV As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliV As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelC As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateC As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliC As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelW As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateW As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliW As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInstallateH As System.Windows.Forms.TextBox
    Friend WithEvents PanelFin As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateFin As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliFin As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PanelTBM As System.Windows.Forms.Panel
    Friend WithEvents txtInstallateTBM As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtNonApplicabiliTBM As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
End Class
