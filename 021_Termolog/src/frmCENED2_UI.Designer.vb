<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCENED2_UI
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCENED2_UI))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProprietario = New System.Windows.Forms.LinkLabel()
        Me.lblAmministratore = New System.Windows.Forms.LinkLabel()
        Me.lblresponsabile = New System.Windows.Forms.LinkLabel()
        Me.lblCertificatore = New System.Windows.Forms.LinkLabel()
        Me.lblArchivioAnag = New System.Windows.Forms.LinkLabel()
        Me.cmbTipoCertificatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.lblProprietario2 = New System.Windows.Forms.LinkLabel()
        Me.lblProprietario3 = New System.Windows.Forms.LinkLabel()
        Me.lblProprietario4 = New System.Windows.Forms.LinkLabel()
        Me.txtComuneCatastale = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxEx1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFacoltativo = New System.Windows.Forms.Label()
        Me.cmbProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbProprietario2 = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbProprietario3 = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbProprietario4 = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbResponsabile = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbAmministratore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.cmbCertificatore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtnumunita = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbAnnoCostruzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNote_Involucro = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNote_Impianto = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNote_Fer = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNote_APE = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkAbilitaTXT = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabInfoPrincipali = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabNoteInvolucro = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabNoteImpianto = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabNoteFER = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabInfoAggiuntive = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabFERSuAltriEd = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabInfoPrincipali.SuspendLayout()
        Me.TabNoteInvolucro.SuspendLayout()
        Me.TabNoteImpianto.SuspendLayout()
        Me.TabNoteFER.SuspendLayout()
        Me.TabInfoAggiuntive.SuspendLayout()
        Me.SuspendLayout()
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
        'cmbUI
        '
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblProprietario
        '
        resources.ApplyResources(Me.lblProprietario, "lblProprietario")
        Me.lblProprietario.BackColor = System.Drawing.Color.Transparent
        Me.lblProprietario.ForeColor = System.Drawing.Color.Black
        Me.lblProprietario.LinkColor = System.Drawing.Color.Black
        Me.lblProprietario.Name = "lblProprietario"
        Me.lblProprietario.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblProprietario, resources.GetString("lblProprietario.ToolTip"))
        '
        'lblAmministratore
        '
        resources.ApplyResources(Me.lblAmministratore, "lblAmministratore")
        Me.lblAmministratore.BackColor = System.Drawing.Color.Transparent
        Me.lblAmministratore.ForeColor = System.Drawing.Color.Black
        Me.lblAmministratore.LinkColor = System.Drawing.Color.Black
        Me.lblAmministratore.Name = "lblAmministratore"
        Me.lblAmministratore.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblAmministratore, resources.GetString("lblAmministratore.ToolTip"))
        '
        'lblresponsabile
        '
        resources.ApplyResources(Me.lblresponsabile, "lblresponsabile")
        Me.lblresponsabile.BackColor = System.Drawing.Color.Transparent
        Me.lblresponsabile.ForeColor = System.Drawing.Color.Black
        Me.lblresponsabile.LinkColor = System.Drawing.Color.Black
        Me.lblresponsabile.Name = "lblresponsabile"
        Me.lblresponsabile.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblresponsabile, resources.GetString("lblresponsabile.ToolTip"))
        '
        'lblCertificatore
        '
        resources.ApplyResources(Me.lblCertificatore, "lblCertificatore")
        Me.lblCertificatore.BackColor = System.Drawing.Color.Transparent
        Me.lblCertificatore.ForeColor = System.Drawing.Color.Black
        Me.lblCertificatore.LinkColor = System.Drawing.Color.Black
        Me.lblCertificatore.Name = "lblCertificatore"
        Me.lblCertificatore.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCertificatore, resources.GetString("lblCertificatore.ToolTip"))
        '
        'lblArchivioAnag
        '
        resources.ApplyResources(Me.lblArchivioAnag, "lblArchivioAnag")
        Me.lblArchivioAnag.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblArchivioAnag.LinkColor = System.Drawing.Color.Black
        Me.lblArchivioAnag.Name = "lblArchivioAnag"
        Me.lblArchivioAnag.TabStop = True
        '
        'cmbTipoCertificatore
        '
        resources.ApplyResources(Me.cmbTipoCertificatore, "cmbTipoCertificatore")
        Me.cmbTipoCertificatore.DisplayMember = "Text"
        Me.cmbTipoCertificatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCertificatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCertificatore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCertificatore.FormattingEnabled = True
        Me.cmbTipoCertificatore.Name = "cmbTipoCertificatore"
        Me.cmbTipoCertificatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.ForeColor = System.Drawing.Color.Black
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'lblProprietario2
        '
        resources.ApplyResources(Me.lblProprietario2, "lblProprietario2")
        Me.lblProprietario2.BackColor = System.Drawing.Color.Transparent
        Me.lblProprietario2.ForeColor = System.Drawing.Color.Black
        Me.lblProprietario2.LinkColor = System.Drawing.Color.Black
        Me.lblProprietario2.Name = "lblProprietario2"
        Me.lblProprietario2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblProprietario2, resources.GetString("lblProprietario2.ToolTip"))
        '
        'lblProprietario3
        '
        resources.ApplyResources(Me.lblProprietario3, "lblProprietario3")
        Me.lblProprietario3.BackColor = System.Drawing.Color.Transparent
        Me.lblProprietario3.ForeColor = System.Drawing.Color.Black
        Me.lblProprietario3.LinkColor = System.Drawing.Color.Black
        Me.lblProprietario3.Name = "lblProprietario3"
        Me.lblProprietario3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblProprietario3, resources.GetString("lblProprietario3.ToolTip"))
        '
        'lblProprietario4
        '
        resources.ApplyResources(Me.lblProprietario4, "lblProprietario4")
        Me.lblProprietario4.BackColor = System.Drawing.Color.Transparent
        Me.lblProprietario4.ForeColor = System.Drawing.Color.Black
        Me.lblProprietario4.LinkColor = System.Drawing.Color.Black
        Me.lblProprietario4.Name = "lblProprietario4"
        Me.lblProprietario4.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblProprietario4, resources.GetString("lblProprietario4.ToolTip"))
        '
        'txtComuneCatastale
        '
        resources.ApplyResources(Me.txtComuneCatastale, "txtComuneCatastale")
        Me.txtComuneCatastale.Name = "txtComuneCatastale"
        Me.ToolTip1.SetToolTip(Me.txtComuneCatastale, resources.GetString("txtComuneCatastale.ToolTip"))
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Image = My.Resources.Resources.errore_n
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ComboBoxEx1
        '
        resources.ApplyResources(Me.ComboBoxEx1, "ComboBoxEx1")
        Me.ComboBoxEx1.DisplayMember = "Text"
        Me.ComboBoxEx1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxEx1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEx1.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxEx1.FormattingEnabled = True
        Me.ComboBoxEx1.Name = "ComboBoxEx1"
        Me.ComboBoxEx1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFacoltativo, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbUI, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProprietario, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbProprietario, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProprietario2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbProprietario2, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProprietario4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbProprietario3, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblProprietario3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbProprietario4, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblresponsabile, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbResponsabile, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAmministratore, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAmministratore, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCertificatore, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCertificatore, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxEx1, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtComuneCatastale, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.txtnumunita, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAnnoCostruzione, 1, 11)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblFacoltativo
        '
        resources.ApplyResources(Me.lblFacoltativo, "lblFacoltativo")
        Me.lblFacoltativo.Name = "lblFacoltativo"
        '
        'cmbProprietario
        '
        Me.cmbProprietario.AbilitaAggiunta = False
        Me.cmbProprietario.AbilitaModifica = False
        Me.cmbProprietario.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbProprietario, "cmbProprietario")
        Me.cmbProprietario.CampoID = "IDAnagrafica"
        Me.cmbProprietario.CampoRicerca = "Anagrafica"
        Me.cmbProprietario.ForeColor = System.Drawing.Color.Black
        Me.cmbProprietario.ID = -1
        Me.cmbProprietario.Name = "cmbProprietario"
        Me.cmbProprietario.TextRicerca = Nothing
        '
        'cmbProprietario2
        '
        Me.cmbProprietario2.AbilitaAggiunta = False
        Me.cmbProprietario2.AbilitaModifica = False
        Me.cmbProprietario2.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbProprietario2, "cmbProprietario2")
        Me.cmbProprietario2.CampoID = "IDAnagrafica"
        Me.cmbProprietario2.CampoRicerca = "Anagrafica"
        Me.cmbProprietario2.ForeColor = System.Drawing.Color.Black
        Me.cmbProprietario2.ID = -1
        Me.cmbProprietario2.Name = "cmbProprietario2"
        Me.cmbProprietario2.TextRicerca = Nothing
        '
        'cmbProprietario3
        '
        Me.cmbProprietario3.AbilitaAggiunta = False
        Me.cmbProprietario3.AbilitaModifica = False
        Me.cmbProprietario3.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbProprietario3, "cmbProprietario3")
        Me.cmbProprietario3.CampoID = "IDAnagrafica"
        Me.cmbProprietario3.CampoRicerca = "Anagrafica"
        Me.cmbProprietario3.ForeColor = System.Drawing.Color.Black
        Me.cmbProprietario3.ID = -1
        Me.cmbProprietario3.Name = "cmbProprietario3"
        Me.cmbProprietario3.TextRicerca = Nothing
        '
        'cmbProprietario4
        '
        Me.cmbProprietario4.AbilitaAggiunta = False
        Me.cmbProprietario4.AbilitaModifica = False
        Me.cmbProprietario4.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbProprietario4, "cmbProprietario4")
        Me.cmbProprietario4.CampoID = "IDAnagrafica"
        Me.cmbProprietario4.CampoRicerca = "Anagrafica"
        Me.cmbProprietario4.ForeColor = System.Drawing.Color.Black
        Me.cmbProprietario4.ID = -1
        Me.cmbProprietario4.Name = "cmbProprietario4"
        Me.cmbProprietario4.TextRicerca = Nothing
        '
        'cmbResponsabile
        '
        Me.cmbResponsabile.AbilitaAggiunta = False
        Me.cmbResponsabile.AbilitaModifica = False
        Me.cmbResponsabile.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbResponsabile, "cmbResponsabile")
        Me.cmbResponsabile.CampoID = "IDAnagrafica"
        Me.cmbResponsabile.CampoRicerca = "Anagrafica"
        Me.cmbResponsabile.ForeColor = System.Drawing.Color.Black
        Me.cmbResponsabile.ID = -1
        Me.cmbResponsabile.Name = "cmbResponsabile"
        Me.cmbResponsabile.TextRicerca = Nothing
        '
        'cmbAmministratore
        '
        Me.cmbAmministratore.AbilitaAggiunta = False
        Me.cmbAmministratore.AbilitaModifica = False
        Me.cmbAmministratore.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbAmministratore, "cmbAmministratore")
        Me.cmbAmministratore.CampoID = "IDAnagrafica"
        Me.cmbAmministratore.CampoRicerca = "Anagrafica"
        Me.cmbAmministratore.ForeColor = System.Drawing.Color.Black
        Me.cmbAmministratore.ID = -1
        Me.cmbAmministratore.Name = "cmbAmministratore"
        Me.cmbAmministratore.TextRicerca = Nothing
        '
        'cmbCertificatore
        '
        Me.cmbCertificatore.AbilitaAggiunta = False
        Me.cmbCertificatore.AbilitaModifica = False
        Me.cmbCertificatore.AbilitaRicerca = False
        resources.ApplyResources(Me.cmbCertificatore, "cmbCertificatore")
        Me.cmbCertificatore.CampoID = "IDAnagrafica"
        Me.cmbCertificatore.CampoRicerca = "Anagrafica"
        Me.cmbCertificatore.ForeColor = System.Drawing.Color.Black
        Me.cmbCertificatore.ID = -1
        Me.cmbCertificatore.Name = "cmbCertificatore"
        Me.cmbCertificatore.TextRicerca = Nothing
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtnumunita
        '
        resources.ApplyResources(Me.txtnumunita, "txtnumunita")
        Me.txtnumunita.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtnumunita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtnumunita.Name = "txtnumunita"
        Me.txtnumunita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbAnnoCostruzione
        '
        resources.ApplyResources(Me.cmbAnnoCostruzione, "cmbAnnoCostruzione")
        Me.cmbAnnoCostruzione.DisplayMember = "Text"
        Me.cmbAnnoCostruzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnnoCostruzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnnoCostruzione.ForeColor = System.Drawing.Color.Black
        Me.cmbAnnoCostruzione.FormattingEnabled = True
        Me.cmbAnnoCostruzione.Name = "cmbAnnoCostruzione"
        Me.cmbAnnoCostruzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'txtNote_Involucro
        '
        resources.ApplyResources(Me.txtNote_Involucro, "txtNote_Involucro")
        Me.txtNote_Involucro.Name = "txtNote_Involucro"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtNote_Impianto
        '
        resources.ApplyResources(Me.txtNote_Impianto, "txtNote_Impianto")
        Me.txtNote_Impianto.Name = "txtNote_Impianto"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtNote_Fer
        '
        resources.ApplyResources(Me.txtNote_Fer, "txtNote_Fer")
        Me.txtNote_Fer.Name = "txtNote_Fer"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtNote_APE
        '
        resources.ApplyResources(Me.txtNote_APE, "txtNote_APE")
        Me.txtNote_APE.Name = "txtNote_APE"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'chkAbilitaTXT
        '
        resources.ApplyResources(Me.chkAbilitaTXT, "chkAbilitaTXT")
        Me.chkAbilitaTXT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAbilitaTXT.Name = "chkAbilitaTXT"
        Me.chkAbilitaTXT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BackColor = System.Drawing.Color.White
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(807, 460)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabInfoPrincipali)
        Me.TabControlAdv1.Controls.Add(Me.TabNoteInvolucro)
        Me.TabControlAdv1.Controls.Add(Me.TabNoteImpianto)
        Me.TabControlAdv1.Controls.Add(Me.TabNoteFER)
        Me.TabControlAdv1.Controls.Add(Me.TabInfoAggiuntive)
        Me.TabControlAdv1.Controls.Add(Me.TabFERSuAltriEd)
        Me.TabControlAdv1.FocusOnTabClick = False
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabInfoPrincipali
        '
        resources.ApplyResources(Me.TabInfoPrincipali, "TabInfoPrincipali")
        Me.TabInfoPrincipali.Controls.Add(Me.Panel1)
        Me.TabInfoPrincipali.Image = Nothing
        Me.TabInfoPrincipali.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabInfoPrincipali.Name = "TabInfoPrincipali"
        Me.TabInfoPrincipali.ShowCloseButton = True
        Me.TabInfoPrincipali.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabInfoPrincipali.ThemesEnabled = False
        '
        'TabNoteInvolucro
        '
        Me.TabNoteInvolucro.Controls.Add(Me.txtNote_Involucro)
        Me.TabNoteInvolucro.Controls.Add(Me.Panel2)
        Me.TabNoteInvolucro.Image = Nothing
        Me.TabNoteInvolucro.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabNoteInvolucro, "TabNoteInvolucro")
        Me.TabNoteInvolucro.Name = "TabNoteInvolucro"
        Me.TabNoteInvolucro.ShowCloseButton = True
        Me.TabNoteInvolucro.TabBackColor = System.Drawing.Color.White
        Me.TabNoteInvolucro.ThemesEnabled = False
        '
        'TabNoteImpianto
        '
        Me.TabNoteImpianto.Controls.Add(Me.txtNote_Impianto)
        Me.TabNoteImpianto.Controls.Add(Me.Panel3)
        Me.TabNoteImpianto.Image = Nothing
        Me.TabNoteImpianto.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabNoteImpianto, "TabNoteImpianto")
        Me.TabNoteImpianto.Name = "TabNoteImpianto"
        Me.TabNoteImpianto.ShowCloseButton = True
        Me.TabNoteImpianto.ThemesEnabled = False
        '
        'TabNoteFER
        '
        Me.TabNoteFER.Controls.Add(Me.txtNote_Fer)
        Me.TabNoteFER.Controls.Add(Me.Panel4)
        Me.TabNoteFER.Image = Nothing
        Me.TabNoteFER.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabNoteFER, "TabNoteFER")
        Me.TabNoteFER.Name = "TabNoteFER"
        Me.TabNoteFER.ShowCloseButton = True
        Me.TabNoteFER.ThemesEnabled = False
        '
        'TabInfoAggiuntive
        '
        Me.TabInfoAggiuntive.Controls.Add(Me.txtNote_APE)
        Me.TabInfoAggiuntive.Controls.Add(Me.Panel5)
        Me.TabInfoAggiuntive.Image = Nothing
        Me.TabInfoAggiuntive.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabInfoAggiuntive, "TabInfoAggiuntive")
        Me.TabInfoAggiuntive.Name = "TabInfoAggiuntive"
        Me.TabInfoAggiuntive.ShowCloseButton = True
        Me.TabInfoAggiuntive.ThemesEnabled = False
        '
        'TabFERSuAltriEd
        '
        Me.TabFERSuAltriEd.Image = Nothing
        Me.TabFERSuAltriEd.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabFERSuAltriEd, "TabFERSuAltriEd")
        Me.TabFERSuAltriEd.Name = "TabFERSuAltriEd"
        Me.TabFERSuAltriEd.ShowCloseButton = True
        Me.TabFERSuAltriEd.ThemesEnabled = False
        '
        'frmCENED2_UI
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.chkAbilitaTXT)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblArchivioAnag)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmbTipoCertificatore)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCENED2_UI"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtnumunita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabInfoPrincipali.ResumeLayout(False)
        Me.TabNoteInvolucro.ResumeLayout(False)
        Me.TabNoteInvolucro.PerformLayout()
        Me.TabNoteImpianto.ResumeLayout(False)
        Me.TabNoteImpianto.PerformLayout()
        Me.TabNoteFER.ResumeLayout(False)
        Me.TabNoteFER.PerformLayout()
        Me.TabInfoAggiuntive.ResumeLayout(False)
        Me.TabInfoAggiuntive.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProprietario As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAmministratore As System.Windows.Forms.LinkLabel
    Friend WithEvents lblresponsabile As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCertificatore As System.Windows.Forms.LinkLabel
    Friend WithEvents lblArchivioAnag As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents cmbTipoCertificatore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbProprietario As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Private WithEvents cmbResponsabile As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Private WithEvents cmbAmministratore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Private WithEvents cmbCertificatore As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label2 As Label
    Private WithEvents ComboBoxEx1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Button1 As Button
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents lblProprietario2 As LinkLabel
    Friend WithEvents lblProprietario3 As LinkLabel
    Friend WithEvents lblProprietario4 As LinkLabel
    Private WithEvents cmbProprietario2 As Archivi.Lookup.ComboAnagrafica
    Private WithEvents cmbProprietario3 As Archivi.Lookup.ComboAnagrafica
    Private WithEvents cmbProprietario4 As Archivi.Lookup.ComboAnagrafica
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblFacoltativo As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtNote_Involucro As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents txtNote_Impianto As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNote_Fer As TextBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNote_APE As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtComuneCatastale As TextBox
    Friend WithEvents txtnumunita As NumericUpDown
    Friend WithEvents Label10 As Label
    Private WithEvents cmbAnnoCostruzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAbilitaTXT As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabInfoPrincipali As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabNoteInvolucro As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabNoteImpianto As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabNoteFER As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabInfoAggiuntive As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabFERSuAltriEd As Syncfusion.Windows.Forms.Tools.TabPageAdv
End Class
