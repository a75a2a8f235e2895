<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrViewer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrViewer))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.lblNorma = New System.Windows.Forms.Label()
        Me.lblVersione = New System.Windows.Forms.Label()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.Ig1 = New TERMOLOG.IG.IG()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.CircularProgress1 = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.PanelViewer = New System.Windows.Forms.Panel()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelViewer.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblComune
        '
        resources.ApplyResources(Me.lblComune, "lblComune")
        Me.lblComune.AutoEllipsis = True
        Me.lblComune.Name = "lblComune"
        '
        'lblNorma
        '
        resources.ApplyResources(Me.lblNorma, "lblNorma")
        Me.lblNorma.AutoEllipsis = True
        Me.lblNorma.Name = "lblNorma"
        '
        'lblVersione
        '
        resources.ApplyResources(Me.lblVersione, "lblVersione")
        Me.lblVersione.AutoEllipsis = True
        Me.lblVersione.Name = "lblVersione"
        '
        'pctImmagine
        '
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.AutoEllipsis = True
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblFile, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIndirizzo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersione, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblComune, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNorma, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblFile
        '
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblFile, 2)
        Me.lblFile.Name = "lblFile"
        '
        'Ig1
        '
        Me.Ig1.apertureGBXML = Nothing
        Me.Ig1.BackColor = System.Drawing.Color.White
        Me.Ig1.btnInvolucro_3D_Checked = False
        resources.ApplyResources(Me.Ig1, "Ig1")
        Me.Ig1.EsecutivoPannelli = False
        Me.Ig1.idDBSelezionato = 0
        Me.Ig1.InputSpessoreStruttura = 0.0!
        Me.Ig1.InputVersoStruttura = "Esterno"
        Me.Ig1.Modificato = False
        Me.Ig1.MostraSconnessi = False
        Me.Ig1.Name = "Ig1"
        Me.Ig1.OttimizzaPerImpianti = False
        Me.Ig1.p_idLivelloCorrente = -1
        Me.Ig1.pDizInter = Nothing
        Me.Ig1.pEsci = False
        Me.Ig1.pEsciPerValori = False
        Me.Ig1.pInputAreaFinestra = 0.0!
        Me.Ig1.pInputBfinestra = 0.0!
        Me.Ig1.pInputFinestraNonRettangolare = False
        Me.Ig1.pInputHfinestra = 0.0!
        Me.Ig1.pInputIDStruttura = 0
        Me.Ig1.pInputTabellaDB = Nothing
        Me.Ig1.pInputTrasmittanza = 0.0!
        Me.Ig1.ProfPannello = 0R
        Me.Ig1.progettoCorrente = Nothing
        Me.Ig1.StopRedraw = False
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelTop.Controls.Add(Me.pctImmagine)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'PanelWait
        '
        Me.PanelWait.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelWait.Controls.Add(Me.CircularProgress1)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'CircularProgress1
        '
        Me.CircularProgress1.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgress1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CircularProgress1, "CircularProgress1")
        Me.CircularProgress1.Name = "CircularProgress1"
        Me.CircularProgress1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.CircularProgress1.Value = 80
        '
        'PanelViewer
        '
        Me.PanelViewer.Controls.Add(Me.Ig1)
        Me.PanelViewer.Controls.Add(Me.PanelTop)
        resources.ApplyResources(Me.PanelViewer, "PanelViewer")
        Me.PanelViewer.Name = "PanelViewer"
        '
        'ctrViewer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelWait)
        Me.Controls.Add(Me.PanelViewer)
        Me.Name = "ctrViewer"
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelViewer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblComune As System.Windows.Forms.Label
    Friend WithEvents lblNorma As System.Windows.Forms.Label
    Friend WithEvents lblVersione As System.Windows.Forms.Label
    Friend WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Ig1 As TERMOLOG.IG.IG
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents CircularProgress1 As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents PanelViewer As System.Windows.Forms.Panel
End Class
