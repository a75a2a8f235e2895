<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrestampaAsseverazione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrestampaAsseverazione))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCaratteristiche = New System.Windows.Forms.Label()
        Me.lblTitoloCapitoli = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBoxAllegatiAggiuntivi = New System.Windows.Forms.ListBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.panelAllegati = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkStruttureOpache = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStruttureTerreno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSerramenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPontiTermici = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llSelezionaTutto = New System.Windows.Forms.LinkLabel()
        Me.llDeselezionaTutto = New System.Windows.Forms.LinkLabel()
        Me.chkPontiTermiciFEM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDatiStudio = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.dtpDataNascita = New System.Windows.Forms.DateTimePicker()
        Me.butModificaAnag2 = New DevComponents.DotNetBar.ButtonX()
        Me.butSelezionaAnag2 = New DevComponents.DotNetBar.ButtonX()
        Me.txtNIscrAlbo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIscrittoA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCF = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbCommittente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNatoA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCFPI = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbNomeCognome = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.butModificaAnag = New DevComponents.DotNetBar.ButtonX()
        Me.butSelezionaAnag = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTelefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtResidente = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.pnlCaratteristiche = New System.Windows.Forms.Panel()
        Me.txtMetodoCongruità = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTipologiaLavori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtImportoDaAsseverare = New RensaTra.Controlli.LogicalTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panelAllegati.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelDatiStudio.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaratteristiche.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblCaratteristiche, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTitoloCapitoli, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.panelAllegati, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelDatiStudio, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlCaratteristiche, 0, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblCaratteristiche
        '
        resources.ApplyResources(Me.lblCaratteristiche, "lblCaratteristiche")
        Me.lblCaratteristiche.ForeColor = System.Drawing.Color.Gray
        Me.lblCaratteristiche.Name = "lblCaratteristiche"
        '
        'lblTitoloCapitoli
        '
        resources.ApplyResources(Me.lblTitoloCapitoli, "lblTitoloCapitoli")
        Me.lblTitoloCapitoli.ForeColor = System.Drawing.Color.Gray
        Me.lblTitoloCapitoli.Name = "lblTitoloCapitoli"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Name = "Label11"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ListBoxAllegatiAggiuntivi)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ListBoxAllegatiAggiuntivi
        '
        Me.ListBoxAllegatiAggiuntivi.AllowDrop = True
        resources.ApplyResources(Me.ListBoxAllegatiAggiuntivi, "ListBoxAllegatiAggiuntivi")
        Me.ListBoxAllegatiAggiuntivi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBoxAllegatiAggiuntivi.FormattingEnabled = True
        Me.ListBoxAllegatiAggiuntivi.Name = "ListBoxAllegatiAggiuntivi"
        Me.ListBoxAllegatiAggiuntivi.Tag = "3"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'panelAllegati
        '
        resources.ApplyResources(Me.panelAllegati, "panelAllegati")
        Me.panelAllegati.Controls.Add(Me.TableLayoutPanel3)
        Me.panelAllegati.Name = "panelAllegati"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.chkStruttureOpache, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkStruttureTerreno, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkSerramenti, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPontiTermici, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPontiTermiciFEM, 4, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'chkStruttureOpache
        '
        resources.ApplyResources(Me.chkStruttureOpache, "chkStruttureOpache")
        Me.chkStruttureOpache.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStruttureOpache.FocusCuesEnabled = False
        Me.chkStruttureOpache.Name = "chkStruttureOpache"
        Me.chkStruttureOpache.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkStruttureTerreno
        '
        resources.ApplyResources(Me.chkStruttureTerreno, "chkStruttureTerreno")
        Me.chkStruttureTerreno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStruttureTerreno.FocusCuesEnabled = False
        Me.chkStruttureTerreno.Name = "chkStruttureTerreno"
        Me.chkStruttureTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkSerramenti
        '
        resources.ApplyResources(Me.chkSerramenti, "chkSerramenti")
        Me.chkSerramenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSerramenti.FocusCuesEnabled = False
        Me.chkSerramenti.Name = "chkSerramenti"
        Me.chkSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPontiTermici
        '
        resources.ApplyResources(Me.chkPontiTermici, "chkPontiTermici")
        Me.chkPontiTermici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPontiTermici.FocusCuesEnabled = False
        Me.chkPontiTermici.Name = "chkPontiTermici"
        Me.chkPontiTermici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.llSelezionaTutto)
        Me.Panel1.Controls.Add(Me.llDeselezionaTutto)
        Me.Panel1.Name = "Panel1"
        '
        'llSelezionaTutto
        '
        resources.ApplyResources(Me.llSelezionaTutto, "llSelezionaTutto")
        Me.llSelezionaTutto.LinkColor = System.Drawing.Color.Black
        Me.llSelezionaTutto.Name = "llSelezionaTutto"
        Me.llSelezionaTutto.TabStop = True
        '
        'llDeselezionaTutto
        '
        resources.ApplyResources(Me.llDeselezionaTutto, "llDeselezionaTutto")
        Me.llDeselezionaTutto.LinkColor = System.Drawing.Color.Black
        Me.llDeselezionaTutto.Name = "llDeselezionaTutto"
        Me.llDeselezionaTutto.TabStop = True
        '
        'chkPontiTermiciFEM
        '
        resources.ApplyResources(Me.chkPontiTermiciFEM, "chkPontiTermiciFEM")
        Me.chkPontiTermiciFEM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPontiTermiciFEM.FocusCuesEnabled = False
        Me.chkPontiTermiciFEM.Name = "chkPontiTermiciFEM"
        Me.chkPontiTermiciFEM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelDatiStudio
        '
        resources.ApplyResources(Me.PanelDatiStudio, "PanelDatiStudio")
        Me.PanelDatiStudio.Controls.Add(Me.PictureBox1)
        Me.PanelDatiStudio.Controls.Add(Me.dtpDataNascita)
        Me.PanelDatiStudio.Controls.Add(Me.butModificaAnag2)
        Me.PanelDatiStudio.Controls.Add(Me.butSelezionaAnag2)
        Me.PanelDatiStudio.Controls.Add(Me.txtNIscrAlbo)
        Me.PanelDatiStudio.Controls.Add(Me.txtIscrittoA)
        Me.PanelDatiStudio.Controls.Add(Me.Label10)
        Me.PanelDatiStudio.Controls.Add(Me.txtCF)
        Me.PanelDatiStudio.Controls.Add(Me.cmbCommittente)
        Me.PanelDatiStudio.Controls.Add(Me.Label9)
        Me.PanelDatiStudio.Controls.Add(Me.Label14)
        Me.PanelDatiStudio.Controls.Add(Me.Label13)
        Me.PanelDatiStudio.Controls.Add(Me.txtProv)
        Me.PanelDatiStudio.Controls.Add(Me.txtNatoA)
        Me.PanelDatiStudio.Controls.Add(Me.Label12)
        Me.PanelDatiStudio.Controls.Add(Me.Label8)
        Me.PanelDatiStudio.Controls.Add(Me.Label3)
        Me.PanelDatiStudio.Controls.Add(Me.Label2)
        Me.PanelDatiStudio.Controls.Add(Me.txtCFPI)
        Me.PanelDatiStudio.Controls.Add(Me.Label7)
        Me.PanelDatiStudio.Controls.Add(Me.cmbNomeCognome)
        Me.PanelDatiStudio.Controls.Add(Me.butModificaAnag)
        Me.PanelDatiStudio.Controls.Add(Me.butSelezionaAnag)
        Me.PanelDatiStudio.Controls.Add(Me.Label6)
        Me.PanelDatiStudio.Controls.Add(Me.Label5)
        Me.PanelDatiStudio.Controls.Add(Me.Label4)
        Me.PanelDatiStudio.Controls.Add(Me.txtEmail)
        Me.PanelDatiStudio.Controls.Add(Me.txtTelefono)
        Me.PanelDatiStudio.Controls.Add(Me.txtResidente)
        Me.PanelDatiStudio.Name = "PanelDatiStudio"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'dtpDataNascita
        '
        resources.ApplyResources(Me.dtpDataNascita, "dtpDataNascita")
        Me.dtpDataNascita.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataNascita.Name = "dtpDataNascita"
        '
        'butModificaAnag2
        '
        Me.butModificaAnag2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butModificaAnag2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.butModificaAnag2.Image = CType(resources.GetObject("butModificaAnag2.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butModificaAnag2, "butModificaAnag2")
        Me.butModificaAnag2.Name = "butModificaAnag2"
        Me.butModificaAnag2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'butSelezionaAnag2
        '
        Me.butSelezionaAnag2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaAnag2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.butSelezionaAnag2.Image = CType(resources.GetObject("butSelezionaAnag2.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butSelezionaAnag2, "butSelezionaAnag2")
        Me.butSelezionaAnag2.Name = "butSelezionaAnag2"
        Me.butSelezionaAnag2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNIscrAlbo
        '
        Me.txtNIscrAlbo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNIscrAlbo.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNIscrAlbo.Border.BorderBottomWidth = 1
        Me.txtNIscrAlbo.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtNIscrAlbo.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNIscrAlbo.Border.BorderLeftWidth = 1
        Me.txtNIscrAlbo.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNIscrAlbo.Border.BorderRightWidth = 1
        Me.txtNIscrAlbo.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNIscrAlbo.Border.BorderTopWidth = 1
        Me.txtNIscrAlbo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNIscrAlbo.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNIscrAlbo, "txtNIscrAlbo")
        Me.txtNIscrAlbo.ForeColor = System.Drawing.Color.Black
        Me.txtNIscrAlbo.Name = "txtNIscrAlbo"
        '
        'txtIscrittoA
        '
        Me.txtIscrittoA.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIscrittoA.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIscrittoA.Border.BorderBottomWidth = 1
        Me.txtIscrittoA.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtIscrittoA.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIscrittoA.Border.BorderLeftWidth = 1
        Me.txtIscrittoA.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIscrittoA.Border.BorderRightWidth = 1
        Me.txtIscrittoA.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtIscrittoA.Border.BorderTopWidth = 1
        Me.txtIscrittoA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIscrittoA.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtIscrittoA, "txtIscrittoA")
        Me.txtIscrittoA.ForeColor = System.Drawing.Color.Black
        Me.txtIscrittoA.Name = "txtIscrittoA"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtCF
        '
        Me.txtCF.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCF.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCF.Border.BorderBottomWidth = 1
        Me.txtCF.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtCF.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCF.Border.BorderLeftWidth = 1
        Me.txtCF.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCF.Border.BorderRightWidth = 1
        Me.txtCF.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCF.Border.BorderTopWidth = 1
        Me.txtCF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCF.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCF, "txtCF")
        Me.txtCF.ForeColor = System.Drawing.Color.Black
        Me.txtCF.Name = "txtCF"
        '
        'cmbCommittente
        '
        Me.cmbCommittente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCommittente.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        resources.ApplyResources(Me.cmbCommittente, "cmbCommittente")
        Me.cmbCommittente.ForeColor = System.Drawing.Color.Black
        Me.cmbCommittente.FormattingEnabled = True
        Me.cmbCommittente.Name = "cmbCommittente"
        Me.cmbCommittente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtProv
        '
        Me.txtProv.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProv.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProv.Border.BorderBottomWidth = 1
        Me.txtProv.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtProv.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProv.Border.BorderLeftWidth = 1
        Me.txtProv.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProv.Border.BorderRightWidth = 1
        Me.txtProv.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtProv.Border.BorderTopWidth = 1
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        Me.txtProv.Name = "txtProv"
        '
        'txtNatoA
        '
        Me.txtNatoA.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNatoA.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNatoA.Border.BorderBottomWidth = 1
        Me.txtNatoA.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtNatoA.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNatoA.Border.BorderLeftWidth = 1
        Me.txtNatoA.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNatoA.Border.BorderRightWidth = 1
        Me.txtNatoA.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtNatoA.Border.BorderTopWidth = 1
        Me.txtNatoA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNatoA.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNatoA, "txtNatoA")
        Me.txtNatoA.ForeColor = System.Drawing.Color.Black
        Me.txtNatoA.Name = "txtNatoA"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtCFPI
        '
        Me.txtCFPI.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCFPI.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCFPI.Border.BorderBottomWidth = 1
        Me.txtCFPI.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtCFPI.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCFPI.Border.BorderLeftWidth = 1
        Me.txtCFPI.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCFPI.Border.BorderRightWidth = 1
        Me.txtCFPI.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtCFPI.Border.BorderTopWidth = 1
        Me.txtCFPI.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCFPI.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCFPI, "txtCFPI")
        Me.txtCFPI.ForeColor = System.Drawing.Color.Black
        Me.txtCFPI.Name = "txtCFPI"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbNomeCognome
        '
        Me.cmbNomeCognome.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNomeCognome.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        resources.ApplyResources(Me.cmbNomeCognome, "cmbNomeCognome")
        Me.cmbNomeCognome.ForeColor = System.Drawing.Color.Black
        Me.cmbNomeCognome.FormattingEnabled = True
        Me.cmbNomeCognome.Name = "cmbNomeCognome"
        Me.cmbNomeCognome.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'butModificaAnag
        '
        Me.butModificaAnag.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butModificaAnag.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.butModificaAnag.Image = CType(resources.GetObject("butModificaAnag.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butModificaAnag, "butModificaAnag")
        Me.butModificaAnag.Name = "butModificaAnag"
        Me.butModificaAnag.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'butSelezionaAnag
        '
        Me.butSelezionaAnag.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaAnag.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.butSelezionaAnag.Image = CType(resources.GetObject("butSelezionaAnag.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butSelezionaAnag, "butSelezionaAnag")
        Me.butSelezionaAnag.Name = "butSelezionaAnag"
        Me.butSelezionaAnag.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtEmail.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtEmail.Border.BorderBottomWidth = 1
        Me.txtEmail.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtEmail.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtEmail.Border.BorderLeftWidth = 1
        Me.txtEmail.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtEmail.Border.BorderRightWidth = 1
        Me.txtEmail.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtEmail.Border.BorderTopWidth = 1
        Me.txtEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEmail.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Name = "txtEmail"
        '
        'txtTelefono
        '
        Me.txtTelefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTelefono.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTelefono.Border.BorderBottomWidth = 1
        Me.txtTelefono.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtTelefono.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTelefono.Border.BorderLeftWidth = 1
        Me.txtTelefono.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTelefono.Border.BorderRightWidth = 1
        Me.txtTelefono.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtTelefono.Border.BorderTopWidth = 1
        Me.txtTelefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTelefono.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTelefono, "txtTelefono")
        Me.txtTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtTelefono.Name = "txtTelefono"
        '
        'txtResidente
        '
        Me.txtResidente.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtResidente.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtResidente.Border.BorderBottomWidth = 1
        Me.txtResidente.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtResidente.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtResidente.Border.BorderLeftWidth = 1
        Me.txtResidente.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtResidente.Border.BorderRightWidth = 1
        Me.txtResidente.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtResidente.Border.BorderTopWidth = 1
        Me.txtResidente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtResidente.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtResidente, "txtResidente")
        Me.txtResidente.ForeColor = System.Drawing.Color.Black
        Me.txtResidente.Name = "txtResidente"
        '
        'pnlCaratteristiche
        '
        resources.ApplyResources(Me.pnlCaratteristiche, "pnlCaratteristiche")
        Me.pnlCaratteristiche.Controls.Add(Me.txtMetodoCongruità)
        Me.pnlCaratteristiche.Controls.Add(Me.Label19)
        Me.pnlCaratteristiche.Controls.Add(Me.Label18)
        Me.pnlCaratteristiche.Controls.Add(Me.cmbTipologiaLavori)
        Me.pnlCaratteristiche.Controls.Add(Me.Label17)
        Me.pnlCaratteristiche.Controls.Add(Me.Label16)
        Me.pnlCaratteristiche.Controls.Add(Me.txtImportoDaAsseverare)
        Me.pnlCaratteristiche.Name = "pnlCaratteristiche"
        '
        'txtMetodoCongruità
        '
        Me.txtMetodoCongruità.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtMetodoCongruità.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMetodoCongruità.Border.BorderBottomWidth = 1
        Me.txtMetodoCongruità.Border.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtMetodoCongruità.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMetodoCongruità.Border.BorderLeftWidth = 1
        Me.txtMetodoCongruità.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMetodoCongruità.Border.BorderRightWidth = 1
        Me.txtMetodoCongruità.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.txtMetodoCongruità.Border.BorderTopWidth = 1
        Me.txtMetodoCongruità.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMetodoCongruità.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtMetodoCongruità, "txtMetodoCongruità")
        Me.txtMetodoCongruità.ForeColor = System.Drawing.Color.Black
        Me.txtMetodoCongruità.Name = "txtMetodoCongruità"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'cmbTipologiaLavori
        '
        Me.cmbTipologiaLavori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaLavori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaLavori.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        resources.ApplyResources(Me.cmbTipologiaLavori, "cmbTipologiaLavori")
        Me.cmbTipologiaLavori.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaLavori.FormattingEnabled = True
        Me.cmbTipologiaLavori.Name = "cmbTipologiaLavori"
        Me.cmbTipologiaLavori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtImportoDaAsseverare
        '
        Me.txtImportoDaAsseverare.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtImportoDaAsseverare, "txtImportoDaAsseverare")
        Me.txtImportoDaAsseverare.Name = "txtImportoDaAsseverare"
        Me.txtImportoDaAsseverare.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtImportoDaAsseverare.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtImportoDaAsseverare.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.txtImportoDaAsseverare.ValoreMaxValidazione = 0.0R
        Me.txtImportoDaAsseverare.ValoreMinValidazione = 0.0R
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'frmPrestampaAsseverazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrestampaAsseverazione"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panelAllegati.ResumeLayout(False)
        Me.panelAllegati.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelDatiStudio.ResumeLayout(False)
        Me.PanelDatiStudio.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaratteristiche.ResumeLayout(False)
        Me.pnlCaratteristiche.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTitoloCapitoli As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelDatiStudio As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbNomeCognome As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents butModificaAnag As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butSelezionaAnag As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTelefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtResidente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelAllegati As System.Windows.Forms.Panel
    Friend WithEvents chkStruttureTerreno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSerramenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStruttureOpache As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents butModificaAnag2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butSelezionaAnag2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtNIscrAlbo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIscrittoA As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbCommittente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNatoA As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCFPI As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents llDeselezionaTutto As System.Windows.Forms.LinkLabel
    Friend WithEvents llSelezionaTutto As System.Windows.Forms.LinkLabel
    Friend WithEvents chkPontiTermici As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents dtpDataNascita As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ListBoxAllegatiAggiuntivi As System.Windows.Forms.ListBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCaratteristiche As System.Windows.Forms.Label
    Friend WithEvents pnlCaratteristiche As System.Windows.Forms.Panel
    Friend WithEvents txtMetodoCongruità As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaLavori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtImportoDaAsseverare As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkPontiTermiciFEM As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
