<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAllegatiRelazione
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAllegatiRelazione))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkRelEn_Isolamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_IsolamentoMostraVerificaU = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_DettagliIsolamentoDistribuzione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_StruttureOpache = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_Finestre = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_Vetri = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_PavimentiSuTerreno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ChkPonti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_StruttureOpacheInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_FinestreInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_VetriInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ChkPontiInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_PavimentiSuTerrenoInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelEn_VerificheOpache = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblniente = New System.Windows.Forms.LinkLabel()
        Me.lbltutto = New System.Windows.Forms.LinkLabel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonStyle = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.lblSoloIntervento = New System.Windows.Forms.LinkLabel()
        Me.ChkPontiFEM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ChkPontiFemInt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'chkRelEn_Isolamento
        '
        resources.ApplyResources(Me.chkRelEn_Isolamento, "chkRelEn_Isolamento")
        '
        '
        '
        Me.chkRelEn_Isolamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_Isolamento.Name = "chkRelEn_Isolamento"
        Me.chkRelEn_Isolamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_IsolamentoMostraVerificaU
        '
        resources.ApplyResources(Me.chkRelEn_IsolamentoMostraVerificaU, "chkRelEn_IsolamentoMostraVerificaU")
        '
        '
        '
        Me.chkRelEn_IsolamentoMostraVerificaU.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_IsolamentoMostraVerificaU.Name = "chkRelEn_IsolamentoMostraVerificaU"
        Me.chkRelEn_IsolamentoMostraVerificaU.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_DettagliIsolamentoDistribuzione
        '
        resources.ApplyResources(Me.chkRelEn_DettagliIsolamentoDistribuzione, "chkRelEn_DettagliIsolamentoDistribuzione")
        '
        '
        '
        Me.chkRelEn_DettagliIsolamentoDistribuzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_DettagliIsolamentoDistribuzione.Name = "chkRelEn_DettagliIsolamentoDistribuzione"
        Me.chkRelEn_DettagliIsolamentoDistribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_StruttureOpache
        '
        resources.ApplyResources(Me.chkRelEn_StruttureOpache, "chkRelEn_StruttureOpache")
        '
        '
        '
        Me.chkRelEn_StruttureOpache.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_StruttureOpache.Name = "chkRelEn_StruttureOpache"
        Me.chkRelEn_StruttureOpache.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_Finestre
        '
        resources.ApplyResources(Me.chkRelEn_Finestre, "chkRelEn_Finestre")
        '
        '
        '
        Me.chkRelEn_Finestre.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_Finestre.Name = "chkRelEn_Finestre"
        Me.chkRelEn_Finestre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_Vetri
        '
        resources.ApplyResources(Me.chkRelEn_Vetri, "chkRelEn_Vetri")
        '
        '
        '
        Me.chkRelEn_Vetri.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_Vetri.Name = "chkRelEn_Vetri"
        Me.chkRelEn_Vetri.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_PavimentiSuTerreno
        '
        resources.ApplyResources(Me.chkRelEn_PavimentiSuTerreno, "chkRelEn_PavimentiSuTerreno")
        '
        '
        '
        Me.chkRelEn_PavimentiSuTerreno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_PavimentiSuTerreno.Name = "chkRelEn_PavimentiSuTerreno"
        Me.chkRelEn_PavimentiSuTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ChkPontiFemInt, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkPontiFEM, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_PavimentiSuTerreno, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_Isolamento, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_StruttureOpache, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_Finestre, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_Vetri, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkPonti, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_StruttureOpacheInt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_FinestreInt, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_VetriInt, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkPontiInt, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRelEn_PavimentiSuTerrenoInt, 1, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ChkPonti
        '
        resources.ApplyResources(Me.ChkPonti, "ChkPonti")
        '
        '
        '
        Me.ChkPonti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkPonti.Name = "ChkPonti"
        Me.ChkPonti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_StruttureOpacheInt
        '
        resources.ApplyResources(Me.chkRelEn_StruttureOpacheInt, "chkRelEn_StruttureOpacheInt")
        '
        '
        '
        Me.chkRelEn_StruttureOpacheInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_StruttureOpacheInt.Name = "chkRelEn_StruttureOpacheInt"
        Me.chkRelEn_StruttureOpacheInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_FinestreInt
        '
        resources.ApplyResources(Me.chkRelEn_FinestreInt, "chkRelEn_FinestreInt")
        '
        '
        '
        Me.chkRelEn_FinestreInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_FinestreInt.Name = "chkRelEn_FinestreInt"
        Me.chkRelEn_FinestreInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_VetriInt
        '
        resources.ApplyResources(Me.chkRelEn_VetriInt, "chkRelEn_VetriInt")
        '
        '
        '
        Me.chkRelEn_VetriInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_VetriInt.Name = "chkRelEn_VetriInt"
        Me.chkRelEn_VetriInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ChkPontiInt
        '
        resources.ApplyResources(Me.ChkPontiInt, "ChkPontiInt")
        '
        '
        '
        Me.ChkPontiInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkPontiInt.Name = "ChkPontiInt"
        Me.ChkPontiInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_PavimentiSuTerrenoInt
        '
        resources.ApplyResources(Me.chkRelEn_PavimentiSuTerrenoInt, "chkRelEn_PavimentiSuTerrenoInt")
        '
        '
        '
        Me.chkRelEn_PavimentiSuTerrenoInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_PavimentiSuTerrenoInt.Name = "chkRelEn_PavimentiSuTerrenoInt"
        Me.chkRelEn_PavimentiSuTerrenoInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkRelEn_VerificheOpache
        '
        resources.ApplyResources(Me.chkRelEn_VerificheOpache, "chkRelEn_VerificheOpache")
        '
        '
        '
        Me.chkRelEn_VerificheOpache.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelEn_VerificheOpache.Name = "chkRelEn_VerificheOpache"
        Me.chkRelEn_VerificheOpache.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblniente
        '
        resources.ApplyResources(Me.lblniente, "lblniente")
        Me.lblniente.LinkColor = System.Drawing.Color.Black
        Me.lblniente.Name = "lblniente"
        Me.lblniente.TabStop = True
        '
        'lbltutto
        '
        resources.ApplyResources(Me.lbltutto, "lbltutto")
        Me.lbltutto.LinkColor = System.Drawing.Color.Black
        Me.lbltutto.Name = "lbltutto"
        Me.lbltutto.TabStop = True
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.Name = "Line2"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Step = 1
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ButtonStyle
        '
        resources.ApplyResources(Me.ButtonStyle, "ButtonStyle")
        Me.ButtonStyle.ForeColor = System.Drawing.SystemColors.MenuText
        Me.ButtonStyle.Name = "ButtonStyle"
        Me.ButtonStyle.UseVisualStyleBackColor = True
        '
        'lblstatus
        '
        resources.ApplyResources(Me.lblstatus, "lblstatus")
        Me.lblstatus.Name = "lblstatus"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = My.Resources.Resources.aggiungi_16
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblSoloIntervento
        '
        resources.ApplyResources(Me.lblSoloIntervento, "lblSoloIntervento")
        Me.lblSoloIntervento.LinkColor = System.Drawing.Color.Black
        Me.lblSoloIntervento.Name = "lblSoloIntervento"
        Me.lblSoloIntervento.TabStop = True
        '
        'ChkPontiFEM
        '
        resources.ApplyResources(Me.ChkPontiFEM, "ChkPontiFEM")
        '
        '
        '
        Me.ChkPontiFEM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkPontiFEM.Name = "ChkPontiFEM"
        Me.ChkPontiFEM.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ChkPontiFemInt
        '
        resources.ApplyResources(Me.ChkPontiFemInt, "ChkPontiFemInt")
        '
        '
        '
        Me.ChkPontiFemInt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkPontiFemInt.Name = "ChkPontiFemInt"
        Me.ChkPontiFemInt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ctrAllegatiRelazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblSoloIntervento)
        Me.Controls.Add(Me.ButtonX2)
        Me.Controls.Add(Me.chkRelEn_DettagliIsolamentoDistribuzione)
        Me.Controls.Add(Me.chkRelEn_VerificheOpache)
        Me.Controls.Add(Me.ButtonX1)
        Me.Controls.Add(Me.chkRelEn_IsolamentoMostraVerificaU)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.ButtonStyle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblniente)
        Me.Controls.Add(Me.lbltutto)
        Me.Name = "ctrAllegatiRelazione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRelEn_Isolamento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_IsolamentoMostraVerificaU As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_DettagliIsolamentoDistribuzione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_StruttureOpache As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_Finestre As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_Vetri As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_PavimentiSuTerreno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblniente As System.Windows.Forms.LinkLabel
    Friend WithEvents lbltutto As System.Windows.Forms.LinkLabel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonStyle As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents lblstatus As System.Windows.Forms.Label
    Friend WithEvents ChkPonti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_VerificheOpache As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkRelEn_StruttureOpacheInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_FinestreInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_VetriInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ChkPontiInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelEn_PavimentiSuTerrenoInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblSoloIntervento As System.Windows.Forms.LinkLabel
    Friend WithEvents ChkPontiFemInt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ChkPontiFEM As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
