<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPonteTermico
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv_DatiGenerali = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.tblRisultati = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.txtPSiI_Calcolato = New System.Windows.Forms.Label()
        Me.txtPsiE_Calcolato = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelVerifica = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.cmbCalcoloMuffa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCalcoloMuffa = New System.Windows.Forms.Label()
        Me.chkMuffa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDetrazioniFiscali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelMuffa = New System.Windows.Forms.Panel()
        Me.lblMuffaPresente = New System.Windows.Forms.Label()
        Me.lblVerificaMuffa = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFrsi = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFrsimax = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbMeseCritico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblVerifiche = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tblDatiGenerali = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCodice = New System.Windows.Forms.Label()
        Me.lblCategoria = New System.Windows.Forms.Label()
        Me.cmbMetodoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMetodoCalcolo = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.cmbCategoria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.ChkPreferito = New System.Windows.Forms.CheckBox()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblDisperdeVerso = New System.Windows.Forms.Label()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.tblParametri = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCalcolo_ValoreNoto = New System.Windows.Forms.Panel()
        Me.txtPSiI = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPsiE = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me._Label1_13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageAdv_Documenti = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.tblDoc = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblDoc = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.CtrDocs1 = New TERMOLOG.Archivi.ctrDocs()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbRicavato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv_DatiGenerali.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.tblRisultati.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        CType(Me.PanelVerifica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVerifica.SuspendLayout()
        Me.PanelMuffa.SuspendLayout()
        Me.tblDatiGenerali.SuspendLayout()
        Me.tblParametri.SuspendLayout()
        Me.PanelCalcolo_ValoreNoto.SuspendLayout()
        Me.TabPageAdv_Documenti.SuspendLayout()
        Me.tblDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1054, 645)
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_DatiGenerali)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Documenti)
        Me.TabControlAdv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.WhiteSmoke
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.Size = New System.Drawing.Size(1054, 645)
        Me.TabControlAdv1.TabIndex = 143
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControlAdv1.ThemeName = "TabRendererDockingWhidbey"
        '
        'TabPageAdv_DatiGenerali
        '
        Me.TabPageAdv_DatiGenerali.Controls.Add(Me.tblMain)
        Me.TabPageAdv_DatiGenerali.Image = Nothing
        Me.TabPageAdv_DatiGenerali.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv_DatiGenerali.Location = New System.Drawing.Point(1, 30)
        Me.TabPageAdv_DatiGenerali.Name = "TabPageAdv_DatiGenerali"
        Me.TabPageAdv_DatiGenerali.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.TabPageAdv_DatiGenerali.ShowCloseButton = True
        Me.TabPageAdv_DatiGenerali.Size = New System.Drawing.Size(1051, 613)
        Me.TabPageAdv_DatiGenerali.TabIndex = 1
        Me.TabPageAdv_DatiGenerali.Text = "Dati generali"
        Me.TabPageAdv_DatiGenerali.ThemesEnabled = False
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tblMain.Controls.Add(Me.Line2, 1, 0)
        Me.tblMain.Controls.Add(Me.tblRisultati, 2, 1)
        Me.tblMain.Controls.Add(Me.tblDatiGenerali, 0, 0)
        Me.tblMain.Controls.Add(Me.CtrImage1, 2, 0)
        Me.tblMain.Controls.Add(Me.tblParametri, 0, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(10, 10)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 2
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Size = New System.Drawing.Size(1031, 603)
        Me.tblMain.TabIndex = 3
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(625, 3)
        Me.Line2.Name = "Line2"
        Me.tblMain.SetRowSpan(Me.Line2, 2)
        Me.Line2.Size = New System.Drawing.Size(3, 597)
        Me.Line2.TabIndex = 7
        Me.Line2.Text = "Line2"
        Me.Line2.VerticalLine = True
        '
        'tblRisultati
        '
        Me.tblRisultati.AutoSize = True
        Me.tblRisultati.ColumnCount = 1
        Me.tblRisultati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRisultati.Controls.Add(Me.PanelRisultati, 0, 1)
        Me.tblRisultati.Controls.Add(Me.PanelVerifica, 0, 3)
        Me.tblRisultati.Controls.Add(Me.PanelMuffa, 0, 4)
        Me.tblRisultati.Controls.Add(Me.lblVerifiche, 0, 2)
        Me.tblRisultati.Controls.Add(Me.Label4, 0, 0)
        Me.tblRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblRisultati.Location = New System.Drawing.Point(634, 226)
        Me.tblRisultati.Name = "tblRisultati"
        Me.tblRisultati.RowCount = 5
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRisultati.Size = New System.Drawing.Size(394, 351)
        Me.tblRisultati.TabIndex = 3
        '
        'PanelRisultati
        '
        Me.PanelRisultati.AutoSize = True
        Me.PanelRisultati.Controls.Add(Me.txtPSiI_Calcolato)
        Me.PanelRisultati.Controls.Add(Me.txtPsiE_Calcolato)
        Me.PanelRisultati.Controls.Add(Me.Label14)
        Me.PanelRisultati.Controls.Add(Me.Label7)
        Me.PanelRisultati.Controls.Add(Me.Label11)
        Me.PanelRisultati.Controls.Add(Me.Label12)
        Me.PanelRisultati.Controls.Add(Me.Label13)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRisultati.Location = New System.Drawing.Point(3, 30)
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelRisultati.Size = New System.Drawing.Size(388, 70)
        Me.PanelRisultati.TabIndex = 719
        '
        'txtPSiI_Calcolato
        '
        Me.txtPSiI_Calcolato.BackColor = System.Drawing.Color.Transparent
        Me.txtPSiI_Calcolato.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtPSiI_Calcolato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPSiI_Calcolato.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPSiI_Calcolato.Location = New System.Drawing.Point(46, 53)
        Me.txtPSiI_Calcolato.Name = "txtPSiI_Calcolato"
        Me.txtPSiI_Calcolato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPSiI_Calcolato.Size = New System.Drawing.Size(60, 17)
        Me.txtPSiI_Calcolato.TabIndex = 142
        Me.txtPSiI_Calcolato.Text = "0.00"
        Me.txtPSiI_Calcolato.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPsiE_Calcolato
        '
        Me.txtPsiE_Calcolato.BackColor = System.Drawing.Color.Transparent
        Me.txtPsiE_Calcolato.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtPsiE_Calcolato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPsiE_Calcolato.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPsiE_Calcolato.Location = New System.Drawing.Point(46, 28)
        Me.txtPsiE_Calcolato.Name = "txtPsiE_Calcolato"
        Me.txtPsiE_Calcolato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPsiE_Calcolato.Size = New System.Drawing.Size(60, 17)
        Me.txtPsiE_Calcolato.TabIndex = 141
        Me.txtPsiE_Calcolato.Text = "0.00"
        Me.txtPsiE_Calcolato.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(10, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(214, 17)
        Me.Label14.TabIndex = 140
        Me.Label14.Text = "Trasmittanze lineiche ponte termico"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(112, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(44, 17)
        Me.Label7.TabIndex = 139
        Me.Label7.Text = "W/mK"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(10, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(30, 17)
        Me.Label11.TabIndex = 132
        Me.Label11.Text = "Ψ E"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(112, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(44, 17)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "W/mK"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(10, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(26, 17)
        Me.Label13.TabIndex = 135
        Me.Label13.Text = "Ψ I"
        '
        'PanelVerifica
        '
        Me.PanelVerifica.AutoSize = True
        Me.PanelVerifica.BackColor = System.Drawing.Color.White
        Me.PanelVerifica.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PanelVerifica.Controls.Add(Me.cmbCalcoloMuffa)
        Me.PanelVerifica.Controls.Add(Me.lblCalcoloMuffa)
        Me.PanelVerifica.Controls.Add(Me.chkMuffa)
        Me.PanelVerifica.Controls.Add(Me.chkDetrazioniFiscali)
        Me.PanelVerifica.Controls.Add(Me.chkIntervento)
        Me.PanelVerifica.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVerifica.Location = New System.Drawing.Point(3, 133)
        Me.PanelVerifica.Name = "PanelVerifica"
        Me.PanelVerifica.Size = New System.Drawing.Size(388, 103)
        Me.PanelVerifica.TabIndex = 150
        '
        'cmbCalcoloMuffa
        '
        Me.cmbCalcoloMuffa.DisplayMember = "Text"
        Me.cmbCalcoloMuffa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCalcoloMuffa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalcoloMuffa.ForeColor = System.Drawing.Color.Black
        Me.cmbCalcoloMuffa.FormattingEnabled = True
        Me.cmbCalcoloMuffa.ItemHeight = 19
        Me.cmbCalcoloMuffa.Location = New System.Drawing.Point(107, 75)
        Me.cmbCalcoloMuffa.Name = "cmbCalcoloMuffa"
        Me.cmbCalcoloMuffa.Size = New System.Drawing.Size(202, 25)
        Me.cmbCalcoloMuffa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCalcoloMuffa.TabIndex = 717
        '
        'lblCalcoloMuffa
        '
        Me.lblCalcoloMuffa.AutoSize = True
        Me.lblCalcoloMuffa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCalcoloMuffa.Location = New System.Drawing.Point(7, 78)
        Me.lblCalcoloMuffa.Name = "lblCalcoloMuffa"
        Me.lblCalcoloMuffa.Size = New System.Drawing.Size(94, 17)
        Me.lblCalcoloMuffa.TabIndex = 716
        Me.lblCalcoloMuffa.Text = "Tipo di calcolo"
        '
        'chkMuffa
        '
        Me.chkMuffa.AutoSize = True
        Me.chkMuffa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuffa.Checked = True
        Me.chkMuffa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMuffa.CheckValue = "Y"
        Me.chkMuffa.FocusCuesEnabled = False
        Me.chkMuffa.Location = New System.Drawing.Point(10, 53)
        Me.chkMuffa.Name = "chkMuffa"
        Me.chkMuffa.Size = New System.Drawing.Size(299, 20)
        Me.chkMuffa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkMuffa.TabIndex = 715
        Me.chkMuffa.Text = "E’ stata effettuata la verifica di formazione muffa"
        '
        'chkDetrazioniFiscali
        '
        Me.chkDetrazioniFiscali.AutoSize = True
        Me.chkDetrazioniFiscali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDetrazioniFiscali.Checked = True
        Me.chkDetrazioniFiscali.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDetrazioniFiscali.CheckValue = "Y"
        Me.chkDetrazioniFiscali.FocusCuesEnabled = False
        Me.chkDetrazioniFiscali.Location = New System.Drawing.Point(10, 28)
        Me.chkDetrazioniFiscali.Name = "chkDetrazioniFiscali"
        Me.chkDetrazioniFiscali.Size = New System.Drawing.Size(266, 20)
        Me.chkDetrazioniFiscali.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkDetrazioniFiscali.TabIndex = 713
        Me.chkDetrazioniFiscali.Text = "Ponte associato a strutture di parti comuni"
        '
        'chkIntervento
        '
        Me.chkIntervento.AutoSize = True
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Checked = True
        Me.chkIntervento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIntervento.CheckValue = "Y"
        Me.chkIntervento.FocusCuesEnabled = False
        Me.chkIntervento.Location = New System.Drawing.Point(10, 3)
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Size = New System.Drawing.Size(229, 20)
        Me.chkIntervento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkIntervento.TabIndex = 712
        Me.chkIntervento.Text = "La struttura è oggetto di verifica H'T"
        '
        'PanelMuffa
        '
        Me.PanelMuffa.AutoSize = True
        Me.PanelMuffa.Controls.Add(Me.lblMuffaPresente)
        Me.PanelMuffa.Controls.Add(Me.lblVerificaMuffa)
        Me.PanelMuffa.Controls.Add(Me.Label10)
        Me.PanelMuffa.Controls.Add(Me.Label9)
        Me.PanelMuffa.Controls.Add(Me.Label8)
        Me.PanelMuffa.Controls.Add(Me.txtFrsi)
        Me.PanelMuffa.Controls.Add(Me.txtFrsimax)
        Me.PanelMuffa.Controls.Add(Me.cmbMeseCritico)
        Me.PanelMuffa.Controls.Add(Me.Label3)
        Me.PanelMuffa.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMuffa.Location = New System.Drawing.Point(3, 242)
        Me.PanelMuffa.Name = "PanelMuffa"
        Me.PanelMuffa.Size = New System.Drawing.Size(388, 106)
        Me.PanelMuffa.TabIndex = 718
        '
        'lblMuffaPresente
        '
        Me.lblMuffaPresente.AutoSize = True
        Me.lblMuffaPresente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMuffaPresente.Location = New System.Drawing.Point(208, 87)
        Me.lblMuffaPresente.Name = "lblMuffaPresente"
        Me.lblMuffaPresente.Size = New System.Drawing.Size(89, 17)
        Me.lblMuffaPresente.TabIndex = 725
        Me.lblMuffaPresente.Text = "muffa assente"
        '
        'lblVerificaMuffa
        '
        Me.lblVerificaMuffa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVerificaMuffa.Location = New System.Drawing.Point(107, 85)
        Me.lblVerificaMuffa.Name = "lblVerificaMuffa"
        Me.lblVerificaMuffa.Size = New System.Drawing.Size(95, 21)
        Me.lblVerificaMuffa.TabIndex = 724
        Me.lblVerificaMuffa.Text = "SI"
        Me.lblVerificaMuffa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(10, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 17)
        Me.Label10.TabIndex = 723
        Me.Label10.Text = "frsi > frsi,max"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(10, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 17)
        Me.Label9.TabIndex = 722
        Me.Label9.Text = "frsi"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 17)
        Me.Label8.TabIndex = 721
        Me.Label8.Text = "frsi,max"
        '
        'txtFrsi
        '
        Me.txtFrsi.Location = New System.Drawing.Point(107, 57)
        Me.txtFrsi.Name = "txtFrsi"
        Me.txtFrsi.Size = New System.Drawing.Size(95, 25)
        Me.txtFrsi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Smart
        Me.txtFrsi.TabIndex = 720
        Me.txtFrsi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Smart
        Me.txtFrsi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFrsi.ValoreMaxValidazione = 0R
        Me.txtFrsi.ValoreMinValidazione = 0R
        '
        'txtFrsimax
        '
        Me.txtFrsimax.Location = New System.Drawing.Point(107, 30)
        Me.txtFrsimax.Name = "txtFrsimax"
        Me.txtFrsimax.Size = New System.Drawing.Size(95, 25)
        Me.txtFrsimax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Smart
        Me.txtFrsimax.TabIndex = 719
        Me.txtFrsimax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Smart
        Me.txtFrsimax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFrsimax.ValoreMaxValidazione = 0R
        Me.txtFrsimax.ValoreMinValidazione = 0R
        '
        'cmbMeseCritico
        '
        Me.cmbMeseCritico.DisplayMember = "Text"
        Me.cmbMeseCritico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMeseCritico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeseCritico.ForeColor = System.Drawing.Color.Black
        Me.cmbMeseCritico.FormattingEnabled = True
        Me.cmbMeseCritico.ItemHeight = 19
        Me.cmbMeseCritico.Location = New System.Drawing.Point(107, 3)
        Me.cmbMeseCritico.Name = "cmbMeseCritico"
        Me.cmbMeseCritico.Size = New System.Drawing.Size(95, 25)
        Me.cmbMeseCritico.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbMeseCritico.TabIndex = 718
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 17)
        Me.Label3.TabIndex = 147
        Me.Label3.Text = "mese critico"
        '
        'lblVerifiche
        '
        Me.lblVerifiche.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVerifiche.AutoSize = True
        Me.lblVerifiche.BackColor = System.Drawing.Color.Transparent
        Me.lblVerifiche.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVerifiche.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifiche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVerifiche.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVerifiche.Location = New System.Drawing.Point(3, 113)
        Me.lblVerifiche.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblVerifiche.Name = "lblVerifiche"
        Me.lblVerifiche.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVerifiche.Size = New System.Drawing.Size(62, 17)
        Me.lblVerifiche.TabIndex = 151
        Me.lblVerifiche.Text = "Verifiche"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 10)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(122, 17)
        Me.Label4.TabIndex = 150
        Me.Label4.Text = "Risultati di calcolo"
        '
        'tblDatiGenerali
        '
        Me.tblDatiGenerali.AutoSize = True
        Me.tblDatiGenerali.ColumnCount = 4
        Me.tblDatiGenerali.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDatiGenerali.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDatiGenerali.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDatiGenerali.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDatiGenerali.Controls.Add(Me.cmbRicavato, 1, 6)
        Me.tblDatiGenerali.Controls.Add(Me.Label6, 0, 6)
        Me.tblDatiGenerali.Controls.Add(Me.lblCodice, 0, 4)
        Me.tblDatiGenerali.Controls.Add(Me.lblCategoria, 0, 1)
        Me.tblDatiGenerali.Controls.Add(Me.cmbMetodoCalcolo, 1, 0)
        Me.tblDatiGenerali.Controls.Add(Me.lblMetodoCalcolo, 0, 0)
        Me.tblDatiGenerali.Controls.Add(Me.lblTipo, 0, 2)
        Me.tblDatiGenerali.Controls.Add(Me.cmbCategoria, 1, 1)
        Me.tblDatiGenerali.Controls.Add(Me.txtCodice, 1, 4)
        Me.tblDatiGenerali.Controls.Add(Me.ChkPreferito, 3, 4)
        Me.tblDatiGenerali.Controls.Add(Me.cmbTipo, 1, 2)
        Me.tblDatiGenerali.Controls.Add(Me.btnColore, 2, 4)
        Me.tblDatiGenerali.Controls.Add(Me.lblNome, 0, 3)
        Me.tblDatiGenerali.Controls.Add(Me.txtNome, 1, 3)
        Me.tblDatiGenerali.Controls.Add(Me.lblDisperdeVerso, 0, 5)
        Me.tblDatiGenerali.Controls.Add(Me.cmbDisperdeVerso, 1, 5)
        Me.tblDatiGenerali.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblDatiGenerali.Location = New System.Drawing.Point(3, 3)
        Me.tblDatiGenerali.Name = "tblDatiGenerali"
        Me.tblDatiGenerali.RowCount = 7
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDatiGenerali.Size = New System.Drawing.Size(616, 217)
        Me.tblDatiGenerali.TabIndex = 1
        '
        'lblCodice
        '
        Me.lblCodice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCodice.AutoSize = True
        Me.lblCodice.BackColor = System.Drawing.Color.Transparent
        Me.lblCodice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCodice.Location = New System.Drawing.Point(3, 131)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodice.Size = New System.Drawing.Size(48, 17)
        Me.lblCodice.TabIndex = 150
        Me.lblCodice.Text = "Codice"
        '
        'lblCategoria
        '
        Me.lblCategoria.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCategoria.AutoSize = True
        Me.lblCategoria.BackColor = System.Drawing.Color.Transparent
        Me.lblCategoria.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategoria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategoria.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCategoria.Location = New System.Drawing.Point(3, 38)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategoria.Size = New System.Drawing.Size(65, 17)
        Me.lblCategoria.TabIndex = 145
        Me.lblCategoria.Text = "Categoria"
        '
        'cmbMetodoCalcolo
        '
        Me.cmbMetodoCalcolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDatiGenerali.SetColumnSpan(Me.cmbMetodoCalcolo, 3)
        Me.cmbMetodoCalcolo.DisplayMember = "Text"
        Me.cmbMetodoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoCalcolo.FormattingEnabled = True
        Me.cmbMetodoCalcolo.ItemHeight = 19
        Me.cmbMetodoCalcolo.Location = New System.Drawing.Point(119, 3)
        Me.cmbMetodoCalcolo.Name = "cmbMetodoCalcolo"
        Me.cmbMetodoCalcolo.Size = New System.Drawing.Size(494, 25)
        Me.cmbMetodoCalcolo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbMetodoCalcolo.TabIndex = 5
        '
        'lblMetodoCalcolo
        '
        Me.lblMetodoCalcolo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMetodoCalcolo.AutoSize = True
        Me.lblMetodoCalcolo.BackColor = System.Drawing.Color.Transparent
        Me.lblMetodoCalcolo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMetodoCalcolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMetodoCalcolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMetodoCalcolo.Location = New System.Drawing.Point(3, 7)
        Me.lblMetodoCalcolo.Name = "lblMetodoCalcolo"
        Me.lblMetodoCalcolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMetodoCalcolo.Size = New System.Drawing.Size(110, 17)
        Me.lblMetodoCalcolo.TabIndex = 144
        Me.lblMetodoCalcolo.Text = "Metodi di calcolo"
        '
        'lblTipo
        '
        Me.lblTipo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTipo.AutoSize = True
        Me.lblTipo.BackColor = System.Drawing.Color.Transparent
        Me.lblTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipo.Location = New System.Drawing.Point(3, 69)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipo.Size = New System.Drawing.Size(63, 17)
        Me.lblTipo.TabIndex = 146
        Me.lblTipo.Text = "Tipologia"
        '
        'cmbCategoria
        '
        Me.cmbCategoria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDatiGenerali.SetColumnSpan(Me.cmbCategoria, 3)
        Me.cmbCategoria.DisplayMember = "Text"
        Me.cmbCategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.ForeColor = System.Drawing.Color.Black
        Me.cmbCategoria.FormattingEnabled = True
        Me.cmbCategoria.ItemHeight = 19
        Me.cmbCategoria.Location = New System.Drawing.Point(119, 34)
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(494, 25)
        Me.cmbCategoria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCategoria.TabIndex = 147
        '
        'txtCodice
        '
        Me.txtCodice.AcceptsReturn = True
        Me.txtCodice.AutoCompleteCustomSource.AddRange(New String() {"Angolo", "Balcone", "Copertura", "Parete interna", "Pavimento", "Pavimento su terreno", "Pavimento su vespaio", "Pilastro", "Serramento"})
        Me.txtCodice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCodice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCodice.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodice.Location = New System.Drawing.Point(119, 127)
        Me.txtCodice.MaxLength = 255
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodice.Size = New System.Drawing.Size(129, 25)
        Me.txtCodice.TabIndex = 1
        '
        'ChkPreferito
        '
        Me.ChkPreferito.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ChkPreferito.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkPreferito.AutoSize = True
        Me.ChkPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkPreferito.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ChkPreferito.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.ChkPreferito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPreferito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPreferito.Image = My.Resources.Resources.NOFavoriteStar_16x16
        Me.ChkPreferito.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkPreferito.Location = New System.Drawing.Point(281, 128)
        Me.ChkPreferito.Name = "ChkPreferito"
        Me.ChkPreferito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPreferito.Size = New System.Drawing.Size(22, 22)
        Me.ChkPreferito.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ChkPreferito, "Permette di far apparire questo ponte per primo negli elenchi")
        Me.ChkPreferito.UseVisualStyleBackColor = False
        '
        'cmbTipo
        '
        Me.cmbTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDatiGenerali.SetColumnSpan(Me.cmbTipo, 3)
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 19
        Me.cmbTipo.Location = New System.Drawing.Point(119, 65)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(494, 25)
        Me.cmbTipo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipo.TabIndex = 148
        '
        'btnColore
        '
        Me.btnColore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnColore.Location = New System.Drawing.Point(254, 129)
        Me.btnColore.Name = "btnColore"
        Me.btnColore.Size = New System.Drawing.Size(21, 21)
        Me.btnColore.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnColore, "Colore della struttura nell'input grafico in modalità 'colori archivio'")
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'lblNome
        '
        Me.lblNome.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNome.AutoSize = True
        Me.lblNome.BackColor = System.Drawing.Color.Transparent
        Me.lblNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNome.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNome.Location = New System.Drawing.Point(3, 100)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNome.Size = New System.Drawing.Size(82, 17)
        Me.lblNome.TabIndex = 131
        Me.lblNome.Text = "Nome ponte"
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {"Angolo", "Balcone", "Copertura", "Parete interna", "Pavimento", "Pavimento su terreno", "Pavimento su vespaio", "Pilastro", "Serramento"})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.tblDatiGenerali.SetColumnSpan(Me.txtNome, 3)
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(119, 96)
        Me.txtNome.MaxLength = 255
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(494, 25)
        Me.txtNome.TabIndex = 0
        '
        'lblDisperdeVerso
        '
        Me.lblDisperdeVerso.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDisperdeVerso.AutoSize = True
        Me.lblDisperdeVerso.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDisperdeVerso.Location = New System.Drawing.Point(3, 162)
        Me.lblDisperdeVerso.Name = "lblDisperdeVerso"
        Me.lblDisperdeVerso.Size = New System.Drawing.Size(73, 17)
        Me.lblDisperdeVerso.TabIndex = 146
        Me.lblDisperdeVerso.Text = "Verso disp."
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDatiGenerali.SetColumnSpan(Me.cmbDisperdeVerso, 3)
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.ItemHeight = 19
        Me.cmbDisperdeVerso.Location = New System.Drawing.Point(119, 158)
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Size = New System.Drawing.Size(494, 25)
        Me.cmbDisperdeVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbDisperdeVerso.TabIndex = 3
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        Me.CtrImage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        Me.CtrImage1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrImage1.Location = New System.Drawing.Point(634, 3)
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        Me.CtrImage1.Size = New System.Drawing.Size(394, 200)
        Me.CtrImage1.TabIndex = 0
        '
        'tblParametri
        '
        Me.tblParametri.ColumnCount = 1
        Me.tblParametri.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblParametri.Controls.Add(Me.PanelCalcolo_ValoreNoto, 0, 1)
        Me.tblParametri.Controls.Add(Me.Label1, 0, 0)
        Me.tblParametri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblParametri.Location = New System.Drawing.Point(3, 226)
        Me.tblParametri.Name = "tblParametri"
        Me.tblParametri.RowCount = 3
        Me.tblParametri.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblParametri.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblParametri.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblParametri.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblParametri.Size = New System.Drawing.Size(616, 374)
        Me.tblParametri.TabIndex = 2
        '
        'PanelCalcolo_ValoreNoto
        '
        Me.PanelCalcolo_ValoreNoto.AutoSize = True
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me.txtPSiI)
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me.txtPsiE)
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me.Label5)
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me._Label1_1)
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me.Label2)
        Me.PanelCalcolo_ValoreNoto.Controls.Add(Me._Label1_13)
        Me.PanelCalcolo_ValoreNoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCalcolo_ValoreNoto.Location = New System.Drawing.Point(3, 30)
        Me.PanelCalcolo_ValoreNoto.Name = "PanelCalcolo_ValoreNoto"
        Me.PanelCalcolo_ValoreNoto.Size = New System.Drawing.Size(610, 31)
        Me.PanelCalcolo_ValoreNoto.TabIndex = 4
        '
        'txtPSiI
        '
        Me.txtPSiI.Location = New System.Drawing.Point(259, 3)
        Me.txtPSiI.Name = "txtPSiI"
        Me.txtPSiI.Size = New System.Drawing.Size(60, 25)
        Me.txtPSiI.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Smart
        Me.txtPSiI.TabIndex = 721
        Me.txtPSiI.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Smart
        Me.txtPSiI.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPSiI.ValoreMaxValidazione = 0R
        Me.txtPSiI.ValoreMinValidazione = 0R
        '
        'txtPsiE
        '
        Me.txtPsiE.Location = New System.Drawing.Point(81, 3)
        Me.txtPsiE.Name = "txtPsiE"
        Me.txtPsiE.Size = New System.Drawing.Size(60, 25)
        Me.txtPsiE.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Smart
        Me.txtPsiE.TabIndex = 720
        Me.txtPsiE.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Smart
        Me.txtPsiE.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPsiE.ValoreMaxValidazione = 0R
        Me.txtPsiE.ValoreMinValidazione = 0R
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(325, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(44, 17)
        Me.Label5.TabIndex = 139
        Me.Label5.Text = "W/mK"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_1.Location = New System.Drawing.Point(45, 6)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(30, 17)
        Me._Label1_1.TabIndex = 132
        Me._Label1_1.Text = "Ψ E"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(147, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(44, 17)
        Me.Label2.TabIndex = 138
        Me.Label2.Text = "W/mK"
        '
        '_Label1_13
        '
        Me._Label1_13.AutoSize = True
        Me._Label1_13.BackColor = System.Drawing.Color.Transparent
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_13.Location = New System.Drawing.Point(227, 6)
        Me._Label1_13.Name = "_Label1_13"
        Me._Label1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_13.Size = New System.Drawing.Size(26, 17)
        Me._Label1_13.TabIndex = 135
        Me._Label1_13.Text = "Ψ I"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(131, 17)
        Me.Label1.TabIndex = 149
        Me.Label1.Text = "Parametri di calcolo"
        '
        'TabPageAdv_Documenti
        '
        Me.TabPageAdv_Documenti.Controls.Add(Me.tblDoc)
        Me.TabPageAdv_Documenti.Image = Nothing
        Me.TabPageAdv_Documenti.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv_Documenti.Location = New System.Drawing.Point(1, 30)
        Me.TabPageAdv_Documenti.Name = "TabPageAdv_Documenti"
        Me.TabPageAdv_Documenti.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.TabPageAdv_Documenti.ShowCloseButton = True
        Me.TabPageAdv_Documenti.Size = New System.Drawing.Size(1051, 613)
        Me.TabPageAdv_Documenti.TabIndex = 2
        Me.TabPageAdv_Documenti.Text = "Documenti"
        Me.TabPageAdv_Documenti.ThemesEnabled = False
        '
        'tblDoc
        '
        Me.tblDoc.ColumnCount = 1
        Me.tblDoc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDoc.Controls.Add(Me.txtNote, 0, 1)
        Me.tblDoc.Controls.Add(Me.lblDoc, 0, 2)
        Me.tblDoc.Controls.Add(Me.lblNote, 0, 0)
        Me.tblDoc.Controls.Add(Me.CtrDocs1, 0, 3)
        Me.tblDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDoc.Location = New System.Drawing.Point(10, 10)
        Me.tblDoc.Name = "tblDoc"
        Me.tblDoc.RowCount = 4
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDoc.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDoc.Size = New System.Drawing.Size(1031, 603)
        Me.tblDoc.TabIndex = 1
        '
        'txtNote
        '
        Me.txtNote.AcceptsReturn = True
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNote.Location = New System.Drawing.Point(3, 26)
        Me.txtNote.MaxLength = 255
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(1025, 84)
        Me.txtNote.TabIndex = 9
        '
        'lblDoc
        '
        Me.lblDoc.AutoSize = True
        Me.lblDoc.BackColor = System.Drawing.Color.Transparent
        Me.lblDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDoc.Location = New System.Drawing.Point(3, 116)
        Me.lblDoc.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoc.Size = New System.Drawing.Size(51, 17)
        Me.lblDoc.TabIndex = 143
        Me.lblDoc.Text = "Allegati"
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNote.Location = New System.Drawing.Point(3, 3)
        Me.lblNote.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(37, 17)
        Me.lblNote.TabIndex = 143
        Me.lblNote.Text = "Note"
        '
        'CtrDocs1
        '
        Me.CtrDocs1.BackColor = System.Drawing.Color.White
        Me.CtrDocs1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrDocs1.Elemento = TERMOLOG.Archivi.Elementi.Documenti.E_ELEMENTO.NESSUNO
        Me.CtrDocs1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrDocs1.IdElemento = 0
        Me.CtrDocs1.Location = New System.Drawing.Point(3, 139)
        Me.CtrDocs1.Name = "CtrDocs1"
        Me.CtrDocs1.NomeDB = Nothing
        Me.CtrDocs1.Size = New System.Drawing.Size(1025, 461)
        Me.CtrDocs1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 193)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 17)
        Me.Label6.TabIndex = 151
        Me.Label6.Text = "Ψ ricavata da"
        '
        'cmbRicavato
        '
        Me.cmbRicavato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDatiGenerali.SetColumnSpan(Me.cmbRicavato, 3)
        Me.cmbRicavato.DisplayMember = "Text"
        Me.cmbRicavato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRicavato.ForeColor = System.Drawing.Color.Black
        Me.cmbRicavato.FormattingEnabled = True
        Me.cmbRicavato.ItemHeight = 19
        Me.cmbRicavato.Location = New System.Drawing.Point(119, 189)
        Me.cmbRicavato.Name = "cmbRicavato"
        Me.cmbRicavato.Size = New System.Drawing.Size(494, 25)
        Me.cmbRicavato.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbRicavato.TabIndex = 152
        '
        'ctrPonteTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrPonteTermico"
        Me.Size = New System.Drawing.Size(1054, 645)
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv_DatiGenerali.ResumeLayout(False)
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblRisultati.ResumeLayout(False)
        Me.tblRisultati.PerformLayout()
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelRisultati.PerformLayout()
        CType(Me.PanelVerifica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVerifica.ResumeLayout(False)
        Me.PanelVerifica.PerformLayout()
        Me.PanelMuffa.ResumeLayout(False)
        Me.PanelMuffa.PerformLayout()
        Me.tblDatiGenerali.ResumeLayout(False)
        Me.tblDatiGenerali.PerformLayout()
        Me.tblParametri.ResumeLayout(False)
        Me.tblParametri.PerformLayout()
        Me.PanelCalcolo_ValoreNoto.ResumeLayout(False)
        Me.PanelCalcolo_ValoreNoto.PerformLayout()
        Me.TabPageAdv_Documenti.ResumeLayout(False)
        Me.tblDoc.ResumeLayout(False)
        Me.tblDoc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv_DatiGenerali As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents cmbMetodoCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents PanelVerifica As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents PanelMuffa As System.Windows.Forms.Panel
    Friend WithEvents lblMuffaPresente As System.Windows.Forms.Label
    Friend WithEvents lblVerificaMuffa As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFrsi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFrsimax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbMeseCritico As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCalcoloMuffa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblCalcoloMuffa As System.Windows.Forms.Label
    Friend WithEvents chkMuffa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDetrazioniFiscali As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents chkIntervento As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents ChkPreferito As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents lblDisperdeVerso As System.Windows.Forms.Label
    Public WithEvents lblMetodoCalcolo As System.Windows.Forms.Label
    Public WithEvents lblNome As System.Windows.Forms.Label
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents TabPageAdv_Documenti As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents CtrDocs1 As TERMOLOG.Archivi.ctrDocs
    Private WithEvents tblDoc As TableLayoutPanel
    Public WithEvents txtNote As TextBox
    Public WithEvents lblDoc As Label
    Public WithEvents lblNote As Label
    Private WithEvents tblDatiGenerali As TableLayoutPanel
    Public WithEvents lblCategoria As Label
    Public WithEvents lblTipo As Label
    Friend WithEvents cmbCategoria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As Label
    Public WithEvents lblCodice As Label
    Friend WithEvents tblMain As TableLayoutPanel
    Private WithEvents tblRisultati As TableLayoutPanel
    Private WithEvents tblParametri As TableLayoutPanel
    Public WithEvents lblVerifiche As Label
    Public WithEvents Label4 As Label
    Private WithEvents PanelRisultati As Panel
    Private WithEvents Label14 As Label
    Private WithEvents Label7 As Label
    Private WithEvents Label11 As Label
    Private WithEvents Label12 As Label
    Private WithEvents Label13 As Label
    Private WithEvents txtPSiI_Calcolato As Label
    Private WithEvents txtPsiE_Calcolato As Label
    Private WithEvents PanelCalcolo_ValoreNoto As Panel
    Private WithEvents Label5 As Label
    Private WithEvents _Label1_1 As Label
    Private WithEvents Label2 As Label
    Private WithEvents _Label1_13 As Label
    Friend WithEvents txtPSiI As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtPsiE As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmbRicavato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As Label
End Class
