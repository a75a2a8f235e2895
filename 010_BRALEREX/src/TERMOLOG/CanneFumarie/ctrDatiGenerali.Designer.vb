Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiGenerali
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDatiGenerali))
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtEdificio = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo_civico = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.cmbTipoDiProgetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoCamino = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LookupAnagrafica1 = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtComune = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.textControl1 = New TXTextControl.TextControl()
        Me.buttonBar1 = New TXTextControl.ButtonBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.PanelDescrizione.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Highlighter1
        '
        Me.Highlighter1.CustomHighlightColors = New System.Drawing.Color(-1) {}
        resources.ApplyResources(Me.Highlighter1, "Highlighter1")
        Me.Highlighter1.LicenseKey = "<DOTNETBAR-LICENSE-KEY>"
        '
        'txtEdificio
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtEdificio, 2)
        resources.ApplyResources(Me.txtEdificio, "txtEdificio")
        Me.txtEdificio.Name = "txtEdificio"
        Me.ToolTip1.SetToolTip(Me.txtEdificio, resources.GetString("txtEdificio.ToolTip"))
        '
        'txtIndirizzo_civico
        '
        resources.ApplyResources(Me.txtIndirizzo_civico, "txtIndirizzo_civico")
        Me.txtIndirizzo_civico.Name = "txtIndirizzo_civico"
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo_civico, resources.GetString("txtIndirizzo_civico.ToolTip"))
        '
        'txtIndirizzo
        '
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        '
        'cmbTipoDiProgetto
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoDiProgetto, 2)
        Me.cmbTipoDiProgetto.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoDiProgetto, "cmbTipoDiProgetto")
        Me.cmbTipoDiProgetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiProgetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiProgetto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiProgetto.FormattingEnabled = True
        Me.cmbTipoDiProgetto.Name = "cmbTipoDiProgetto"
        Me.cmbTipoDiProgetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoDiProgetto, resources.GetString("cmbTipoDiProgetto.ToolTip"))
        '
        'cmbTipoGeneratore
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoGeneratore, 2)
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoGeneratore, resources.GetString("cmbTipoGeneratore.ToolTip"))
        '
        'cmbTipoDiCalcolo
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoDiCalcolo, 2)
        Me.cmbTipoDiCalcolo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoDiCalcolo, "cmbTipoDiCalcolo")
        Me.cmbTipoDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiCalcolo.FormattingEnabled = True
        Me.cmbTipoDiCalcolo.Name = "cmbTipoDiCalcolo"
        Me.cmbTipoDiCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoDiCalcolo, resources.GetString("cmbTipoDiCalcolo.ToolTip"))
        '
        'cmbTipoCamino
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoCamino, 2)
        Me.cmbTipoCamino.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoCamino, "cmbTipoCamino")
        Me.cmbTipoCamino.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCamino.DropDownHeight = 300
        Me.cmbTipoCamino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCamino.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCamino.FormattingEnabled = True
        Me.cmbTipoCamino.Name = "cmbTipoCamino"
        Me.cmbTipoCamino.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoCamino, resources.GetString("cmbTipoCamino.ToolTip"))
        '
        'LookupAnagrafica1
        '
        resources.ApplyResources(Me.LookupAnagrafica1, "LookupAnagrafica1")
        Me.LookupAnagrafica1.BackColor = System.Drawing.Color.White
        Me.LookupAnagrafica1.CampoID = "IDAnagrafica"
        Me.LookupAnagrafica1.CampoRicerca = "Anagrafica"
        Me.TableLayoutPanel1.SetColumnSpan(Me.LookupAnagrafica1, 2)
        Me.LookupAnagrafica1.ID = -1
        Me.LookupAnagrafica1.Name = "LookupAnagrafica1"
        Me.LookupAnagrafica1.TextRicerca = "Luca Bianchi"
        Me.ToolTip1.SetToolTip(Me.LookupAnagrafica1, resources.GetString("LookupAnagrafica1.ToolTip"))
        '
        'txtComune
        '
        Me.txtComune.AbilitaAggiunta = False
        Me.txtComune.AbilitaModifica = False
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.AutoValidazione = True
        Me.txtComune.BackColor = System.Drawing.Color.White
        Me.txtComune.CampoID = "IDComune"
        Me.txtComune.CampoRicerca = "Comune"
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtComune, 2)
        Me.txtComune.ID = -1
        Me.txtComune.Name = "txtComune"
        Me.txtComune.TextRicerca = Nothing
        Me.ToolTip1.SetToolTip(Me.txtComune, resources.GetString("txtComune.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.Controls.Add(Me.textControl1)
        Me.PanelDescrizione.Controls.Add(Me.buttonBar1)
        resources.ApplyResources(Me.PanelDescrizione, "PanelDescrizione")
        Me.PanelDescrizione.Name = "PanelDescrizione"
        '
        'textControl1
        '
        Me.textControl1.AllowDrop = True
        Me.textControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.textControl1, "textControl1")
        Me.textControl1.ButtonBar = Me.buttonBar1
        Me.textControl1.DisplayColors.DarkShadowColor = System.Drawing.Color.Silver
        Me.textControl1.DisplayColors.DesktopColor = System.Drawing.Color.White
        Me.textControl1.DocumentTargetMarkers = True
        Me.textControl1.Name = "textControl1"
        Me.textControl1.PageMargins.Bottom = 79.03R
        Me.textControl1.PageMargins.Left = 79.03R
        Me.textControl1.PageMargins.Right = 79.03R
        Me.textControl1.PageMargins.Top = 79.03R
        Me.textControl1.TextBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.textControl1.UserNames = Nothing
        Me.textControl1.ViewMode = TXTextControl.ViewMode.DraftView
        '
        'buttonBar1
        '
        Me.buttonBar1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.buttonBar1, "buttonBar1")
        Me.buttonBar1.Name = "buttonBar1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoCamino, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LookupAnagrafica1, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoDiCalcolo, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoDiProgetto, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIndirizzo_civico, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEdificio, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtComune, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoGeneratore, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIndirizzo, 0, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'ctrDatiGenerali
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.PanelDescrizione)
        Me.Name = "ctrDatiGenerali"
        Me.PanelDescrizione.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents txtEdificio As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo_civico As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComune As TERMOLOG.Archivi.Lookup.LookupComune
    Friend WithEvents PanelDescrizione As System.Windows.Forms.Panel
    Public WithEvents textControl1 As TXTextControl.TextControl
    Private WithEvents buttonBar1 As TXTextControl.ButtonBar
    Friend WithEvents cmbTipoDiProgetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LookupAnagrafica1 As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDiCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbTipoCamino As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
End Namespace
