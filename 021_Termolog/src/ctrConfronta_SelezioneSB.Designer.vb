<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrConfronta_SelezioneSB
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_SelezioneSB))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelNoScrollOnFocus1 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.btnAltri = New DevComponents.DotNetBar.ButtonX()
        Me.btnPellicole = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvole = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPompeH = New DevComponents.DotNetBar.ButtonItem()
        Me.btnUTA = New DevComponents.DotNetBar.ButtonItem()
        Me.btnContabilizzazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMacchineFrigo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPompeC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnVMC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRelamping = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTrainanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnDemolizioneRicostruzione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRistrutturazione1L = New DevComponents.DotNetBar.ButtonItem()
        Me.btnIsolamentoOpache = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTrasformazioneCentralizzato = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCollettoriSolari = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSostituzioneGen = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelNoScrollOnFocus3 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.PanelNoScrollOnFocus2 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.btnTrainati = New DevComponents.DotNetBar.ButtonX()
        Me.btnIsolementoOpache2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnIsolementoCoperture = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCollettoriSolari2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSostituzioneGen2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannelliFotovoltaici = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBACS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSchermature = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChiusure = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSerramenti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnColonnine = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBarriere = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelGrafica = New System.Windows.Forms.Panel()
        Me.pnlChiusureOscuranti = New System.Windows.Forms.Panel()
        Me.pnlRiqualificazioneImpianto = New System.Windows.Forms.Panel()
        Me.pnlIsolamentoCoperture = New System.Windows.Forms.Panel()
        Me.pnlBarriereArchitettoniche = New System.Windows.Forms.Panel()
        Me.pnlSostituzioneGen = New System.Windows.Forms.Panel()
        Me.pnlMacchineFrigo = New System.Windows.Forms.Panel()
        Me.pnlPompeC2 = New System.Windows.Forms.Panel()
        Me.pnlPompeC = New System.Windows.Forms.Panel()
        Me.pnlUTA = New System.Windows.Forms.Panel()
        Me.pnlPompeH = New System.Windows.Forms.Panel()
        Me.btnMacchineFrigoGR = New DevComponents.DotNetBar.ButtonX()
        Me.btnPompeCGR2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnUTAHGR = New DevComponents.DotNetBar.ButtonX()
        Me.btnPompeCGR = New DevComponents.DotNetBar.ButtonX()
        Me.btnPompeHGR = New DevComponents.DotNetBar.ButtonX()
        Me.pnlRelamping = New System.Windows.Forms.Panel()
        Me.pnlVMC = New System.Windows.Forms.Panel()
        Me.pnlContabilizzazione = New System.Windows.Forms.Panel()
        Me.pnlValvoleRegolazione2 = New System.Windows.Forms.Panel()
        Me.pnlValvoleRegolazione = New System.Windows.Forms.Panel()
        Me.pnlPellicoleSolari = New System.Windows.Forms.Panel()
        Me.pnlBACS = New System.Windows.Forms.Panel()
        Me.pnlColonnineRicarica = New System.Windows.Forms.Panel()
        Me.pnlSostituzioneSerramenti = New System.Windows.Forms.Panel()
        Me.pnlSchermatureMobili = New System.Windows.Forms.Panel()
        Me.pnlPannelliFoto = New System.Windows.Forms.Panel()
        Me.pnlCollettoriSolari = New System.Windows.Forms.Panel()
        Me.pnlTrasformazioneCentralizzato = New System.Windows.Forms.Panel()
        Me.pnlIsolamentoOpache = New System.Windows.Forms.Panel()
        Me.pnlRistrutturazione1L = New System.Windows.Forms.Panel()
        Me.pnlDemolizioneRicostruzione = New System.Windows.Forms.Panel()
        Me.btnSostituzioneGenGR = New DevComponents.DotNetBar.ButtonX()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnRiqualificazioneImp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRiqualificazioneImp2 = New DevComponents.DotNetBar.ButtonItem()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelGrafica.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.PanelNoScrollOnFocus1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAltri, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTrainanti, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelNoScrollOnFocus3, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelNoScrollOnFocus2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTrainati, 3, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelNoScrollOnFocus1
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus1, "PanelNoScrollOnFocus1")
        Me.PanelNoScrollOnFocus1.BackColor = System.Drawing.Color.DarkOrange
        Me.PanelNoScrollOnFocus1.Name = "PanelNoScrollOnFocus1"
        '
        'btnAltri
        '
        Me.btnAltri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAltri.AutoExpandOnClick = True
        Me.btnAltri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnAltri, "btnAltri")
        Me.btnAltri.Name = "btnAltri"
        Me.btnAltri.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAltri.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPellicole, Me.btnValvole, Me.btnPompeH, Me.btnUTA, Me.btnContabilizzazione, Me.btnMacchineFrigo, Me.btnPompeC, Me.btnVMC, Me.btnRelamping})
        Me.btnAltri.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnPellicole
        '
        Me.btnPellicole.Name = "btnPellicole"
        resources.ApplyResources(Me.btnPellicole, "btnPellicole")
        '
        'btnValvole
        '
        Me.btnValvole.Name = "btnValvole"
        resources.ApplyResources(Me.btnValvole, "btnValvole")
        '
        'btnPompeH
        '
        Me.btnPompeH.Name = "btnPompeH"
        resources.ApplyResources(Me.btnPompeH, "btnPompeH")
        '
        'btnUTA
        '
        Me.btnUTA.Name = "btnUTA"
        resources.ApplyResources(Me.btnUTA, "btnUTA")
        '
        'btnContabilizzazione
        '
        Me.btnContabilizzazione.Name = "btnContabilizzazione"
        resources.ApplyResources(Me.btnContabilizzazione, "btnContabilizzazione")
        '
        'btnMacchineFrigo
        '
        Me.btnMacchineFrigo.Name = "btnMacchineFrigo"
        resources.ApplyResources(Me.btnMacchineFrigo, "btnMacchineFrigo")
        '
        'btnPompeC
        '
        Me.btnPompeC.Name = "btnPompeC"
        resources.ApplyResources(Me.btnPompeC, "btnPompeC")
        '
        'btnVMC
        '
        Me.btnVMC.Name = "btnVMC"
        resources.ApplyResources(Me.btnVMC, "btnVMC")
        '
        'btnRelamping
        '
        Me.btnRelamping.Name = "btnRelamping"
        resources.ApplyResources(Me.btnRelamping, "btnRelamping")
        '
        'btnTrainanti
        '
        Me.btnTrainanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTrainanti.AutoExpandOnClick = True
        Me.btnTrainanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnTrainanti, "btnTrainanti")
        Me.btnTrainanti.Name = "btnTrainanti"
        Me.btnTrainanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTrainanti.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDemolizioneRicostruzione, Me.btnRistrutturazione1L, Me.btnIsolamentoOpache, Me.btnTrasformazioneCentralizzato, Me.btnCollettoriSolari, Me.btnRiqualificazioneImp, Me.btnSostituzioneGen})
        Me.btnTrainanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnDemolizioneRicostruzione
        '
        Me.btnDemolizioneRicostruzione.Name = "btnDemolizioneRicostruzione"
        resources.ApplyResources(Me.btnDemolizioneRicostruzione, "btnDemolizioneRicostruzione")
        '
        'btnRistrutturazione1L
        '
        Me.btnRistrutturazione1L.Name = "btnRistrutturazione1L"
        resources.ApplyResources(Me.btnRistrutturazione1L, "btnRistrutturazione1L")
        '
        'btnIsolamentoOpache
        '
        Me.btnIsolamentoOpache.Name = "btnIsolamentoOpache"
        resources.ApplyResources(Me.btnIsolamentoOpache, "btnIsolamentoOpache")
        '
        'btnTrasformazioneCentralizzato
        '
        Me.btnTrasformazioneCentralizzato.Name = "btnTrasformazioneCentralizzato"
        resources.ApplyResources(Me.btnTrasformazioneCentralizzato, "btnTrasformazioneCentralizzato")
        '
        'btnCollettoriSolari
        '
        Me.btnCollettoriSolari.Name = "btnCollettoriSolari"
        resources.ApplyResources(Me.btnCollettoriSolari, "btnCollettoriSolari")
        '
        'btnSostituzioneGen
        '
        Me.btnSostituzioneGen.Name = "btnSostituzioneGen"
        resources.ApplyResources(Me.btnSostituzioneGen, "btnSostituzioneGen")
        '
        'PanelNoScrollOnFocus3
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus3, "PanelNoScrollOnFocus3")
        Me.PanelNoScrollOnFocus3.BackColor = System.Drawing.Color.YellowGreen
        Me.PanelNoScrollOnFocus3.Name = "PanelNoScrollOnFocus3"
        '
        'PanelNoScrollOnFocus2
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus2, "PanelNoScrollOnFocus2")
        Me.PanelNoScrollOnFocus2.BackColor = System.Drawing.Color.DodgerBlue
        Me.PanelNoScrollOnFocus2.Name = "PanelNoScrollOnFocus2"
        '
        'btnTrainati
        '
        Me.btnTrainati.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTrainati.AutoExpandOnClick = True
        Me.btnTrainati.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnTrainati, "btnTrainati")
        Me.btnTrainati.Name = "btnTrainati"
        Me.btnTrainati.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTrainati.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnIsolementoOpache2, Me.btnIsolementoCoperture, Me.btnCollettoriSolari2, Me.btnRiqualificazioneImp2, Me.btnSostituzioneGen2, Me.btnPannelliFotovoltaici, Me.btnBACS, Me.btnSchermature, Me.btnChiusure, Me.btnSerramenti, Me.btnColonnine, Me.btnBarriere})
        Me.btnTrainati.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnIsolementoOpache2
        '
        Me.btnIsolementoOpache2.Name = "btnIsolementoOpache2"
        resources.ApplyResources(Me.btnIsolementoOpache2, "btnIsolementoOpache2")
        '
        'btnIsolementoCoperture
        '
        Me.btnIsolementoCoperture.GlobalItem = False
        Me.btnIsolementoCoperture.Name = "btnIsolementoCoperture"
        resources.ApplyResources(Me.btnIsolementoCoperture, "btnIsolementoCoperture")
        '
        'btnCollettoriSolari2
        '
        Me.btnCollettoriSolari2.Name = "btnCollettoriSolari2"
        resources.ApplyResources(Me.btnCollettoriSolari2, "btnCollettoriSolari2")
        '
        'btnSostituzioneGen2
        '
        Me.btnSostituzioneGen2.Name = "btnSostituzioneGen2"
        resources.ApplyResources(Me.btnSostituzioneGen2, "btnSostituzioneGen2")
        '
        'btnPannelliFotovoltaici
        '
        Me.btnPannelliFotovoltaici.Name = "btnPannelliFotovoltaici"
        resources.ApplyResources(Me.btnPannelliFotovoltaici, "btnPannelliFotovoltaici")
        '
        'btnBACS
        '
        Me.btnBACS.Name = "btnBACS"
        resources.ApplyResources(Me.btnBACS, "btnBACS")
        '
        'btnSchermature
        '
        Me.btnSchermature.Name = "btnSchermature"
        resources.ApplyResources(Me.btnSchermature, "btnSchermature")
        '
        'btnChiusure
        '
        Me.btnChiusure.Name = "btnChiusure"
        resources.ApplyResources(Me.btnChiusure, "btnChiusure")
        '
        'btnSerramenti
        '
        Me.btnSerramenti.Name = "btnSerramenti"
        resources.ApplyResources(Me.btnSerramenti, "btnSerramenti")
        '
        'btnColonnine
        '
        Me.btnColonnine.Name = "btnColonnine"
        resources.ApplyResources(Me.btnColonnine, "btnColonnine")
        '
        'btnBarriere
        '
        Me.btnBarriere.Name = "btnBarriere"
        resources.ApplyResources(Me.btnBarriere, "btnBarriere")
        '
        'PanelGrafica
        '
        Me.PanelGrafica.BackgroundImage = My.Resources.Resources.INTERVENTI_MAPPA_INTERATTIVA
        resources.ApplyResources(Me.PanelGrafica, "PanelGrafica")
        Me.PanelGrafica.Controls.Add(Me.pnlChiusureOscuranti)
        Me.PanelGrafica.Controls.Add(Me.pnlRiqualificazioneImpianto)
        Me.PanelGrafica.Controls.Add(Me.pnlIsolamentoCoperture)
        Me.PanelGrafica.Controls.Add(Me.pnlBarriereArchitettoniche)
        Me.PanelGrafica.Controls.Add(Me.pnlSostituzioneGen)
        Me.PanelGrafica.Controls.Add(Me.pnlMacchineFrigo)
        Me.PanelGrafica.Controls.Add(Me.pnlPompeC2)
        Me.PanelGrafica.Controls.Add(Me.pnlPompeC)
        Me.PanelGrafica.Controls.Add(Me.pnlUTA)
        Me.PanelGrafica.Controls.Add(Me.pnlPompeH)
        Me.PanelGrafica.Controls.Add(Me.btnMacchineFrigoGR)
        Me.PanelGrafica.Controls.Add(Me.btnPompeCGR2)
        Me.PanelGrafica.Controls.Add(Me.btnUTAHGR)
        Me.PanelGrafica.Controls.Add(Me.btnPompeCGR)
        Me.PanelGrafica.Controls.Add(Me.btnPompeHGR)
        Me.PanelGrafica.Controls.Add(Me.pnlRelamping)
        Me.PanelGrafica.Controls.Add(Me.pnlVMC)
        Me.PanelGrafica.Controls.Add(Me.pnlContabilizzazione)
        Me.PanelGrafica.Controls.Add(Me.pnlValvoleRegolazione2)
        Me.PanelGrafica.Controls.Add(Me.pnlValvoleRegolazione)
        Me.PanelGrafica.Controls.Add(Me.pnlPellicoleSolari)
        Me.PanelGrafica.Controls.Add(Me.pnlBACS)
        Me.PanelGrafica.Controls.Add(Me.pnlColonnineRicarica)
        Me.PanelGrafica.Controls.Add(Me.pnlSostituzioneSerramenti)
        Me.PanelGrafica.Controls.Add(Me.pnlSchermatureMobili)
        Me.PanelGrafica.Controls.Add(Me.pnlPannelliFoto)
        Me.PanelGrafica.Controls.Add(Me.pnlCollettoriSolari)
        Me.PanelGrafica.Controls.Add(Me.pnlTrasformazioneCentralizzato)
        Me.PanelGrafica.Controls.Add(Me.pnlIsolamentoOpache)
        Me.PanelGrafica.Controls.Add(Me.pnlRistrutturazione1L)
        Me.PanelGrafica.Controls.Add(Me.pnlDemolizioneRicostruzione)
        Me.PanelGrafica.Controls.Add(Me.btnSostituzioneGenGR)
        Me.PanelGrafica.Name = "PanelGrafica"
        '
        'pnlChiusureOscuranti
        '
        Me.pnlChiusureOscuranti.BackColor = System.Drawing.Color.Transparent
        Me.pnlChiusureOscuranti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlChiusureOscuranti, "pnlChiusureOscuranti")
        Me.pnlChiusureOscuranti.Name = "pnlChiusureOscuranti"
        '
        'pnlRiqualificazioneImpianto
        '
        Me.pnlRiqualificazioneImpianto.BackColor = System.Drawing.Color.Transparent
        Me.pnlRiqualificazioneImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlRiqualificazioneImpianto, "pnlRiqualificazioneImpianto")
        Me.pnlRiqualificazioneImpianto.Name = "pnlRiqualificazioneImpianto"
        '
        'pnlIsolamentoCoperture
        '
        Me.pnlIsolamentoCoperture.BackColor = System.Drawing.Color.Transparent
        Me.pnlIsolamentoCoperture.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlIsolamentoCoperture, "pnlIsolamentoCoperture")
        Me.pnlIsolamentoCoperture.Name = "pnlIsolamentoCoperture"
        '
        'pnlBarriereArchitettoniche
        '
        resources.ApplyResources(Me.pnlBarriereArchitettoniche, "pnlBarriereArchitettoniche")
        Me.pnlBarriereArchitettoniche.BackColor = System.Drawing.Color.Transparent
        Me.pnlBarriereArchitettoniche.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBarriereArchitettoniche.Name = "pnlBarriereArchitettoniche"
        '
        'pnlSostituzioneGen
        '
        Me.pnlSostituzioneGen.BackColor = System.Drawing.Color.Transparent
        Me.pnlSostituzioneGen.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlSostituzioneGen, "pnlSostituzioneGen")
        Me.pnlSostituzioneGen.Name = "pnlSostituzioneGen"
        '
        'pnlMacchineFrigo
        '
        resources.ApplyResources(Me.pnlMacchineFrigo, "pnlMacchineFrigo")
        Me.pnlMacchineFrigo.BackColor = System.Drawing.Color.Transparent
        Me.pnlMacchineFrigo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlMacchineFrigo.Name = "pnlMacchineFrigo"
        '
        'pnlPompeC2
        '
        resources.ApplyResources(Me.pnlPompeC2, "pnlPompeC2")
        Me.pnlPompeC2.BackColor = System.Drawing.Color.Transparent
        Me.pnlPompeC2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPompeC2.Name = "pnlPompeC2"
        '
        'pnlPompeC
        '
        resources.ApplyResources(Me.pnlPompeC, "pnlPompeC")
        Me.pnlPompeC.BackColor = System.Drawing.Color.Transparent
        Me.pnlPompeC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPompeC.Name = "pnlPompeC"
        '
        'pnlUTA
        '
        resources.ApplyResources(Me.pnlUTA, "pnlUTA")
        Me.pnlUTA.BackColor = System.Drawing.Color.Transparent
        Me.pnlUTA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlUTA.Name = "pnlUTA"
        '
        'pnlPompeH
        '
        resources.ApplyResources(Me.pnlPompeH, "pnlPompeH")
        Me.pnlPompeH.BackColor = System.Drawing.Color.Transparent
        Me.pnlPompeH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPompeH.Name = "pnlPompeH"
        '
        'btnMacchineFrigoGR
        '
        Me.btnMacchineFrigoGR.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMacchineFrigoGR.AutoExpandOnClick = True
        Me.btnMacchineFrigoGR.BackColor = System.Drawing.Color.Transparent
        Me.btnMacchineFrigoGR.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        resources.ApplyResources(Me.btnMacchineFrigoGR, "btnMacchineFrigoGR")
        Me.btnMacchineFrigoGR.Name = "btnMacchineFrigoGR"
        Me.btnMacchineFrigoGR.ShowSubItems = False
        Me.btnMacchineFrigoGR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPompeCGR2
        '
        Me.btnPompeCGR2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPompeCGR2.AutoExpandOnClick = True
        Me.btnPompeCGR2.BackColor = System.Drawing.Color.Transparent
        Me.btnPompeCGR2.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        resources.ApplyResources(Me.btnPompeCGR2, "btnPompeCGR2")
        Me.btnPompeCGR2.Name = "btnPompeCGR2"
        Me.btnPompeCGR2.ShowSubItems = False
        Me.btnPompeCGR2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnUTAHGR
        '
        Me.btnUTAHGR.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUTAHGR.AutoExpandOnClick = True
        Me.btnUTAHGR.BackColor = System.Drawing.Color.Transparent
        Me.btnUTAHGR.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        resources.ApplyResources(Me.btnUTAHGR, "btnUTAHGR")
        Me.btnUTAHGR.Name = "btnUTAHGR"
        Me.btnUTAHGR.ShowSubItems = False
        Me.btnUTAHGR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPompeCGR
        '
        Me.btnPompeCGR.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPompeCGR.AutoExpandOnClick = True
        Me.btnPompeCGR.BackColor = System.Drawing.Color.Transparent
        Me.btnPompeCGR.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        resources.ApplyResources(Me.btnPompeCGR, "btnPompeCGR")
        Me.btnPompeCGR.Name = "btnPompeCGR"
        Me.btnPompeCGR.ShowSubItems = False
        Me.btnPompeCGR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPompeHGR
        '
        Me.btnPompeHGR.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPompeHGR.AutoExpandOnClick = True
        Me.btnPompeHGR.BackColor = System.Drawing.Color.Transparent
        Me.btnPompeHGR.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        resources.ApplyResources(Me.btnPompeHGR, "btnPompeHGR")
        Me.btnPompeHGR.Name = "btnPompeHGR"
        Me.btnPompeHGR.ShowSubItems = False
        Me.btnPompeHGR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlRelamping
        '
        resources.ApplyResources(Me.pnlRelamping, "pnlRelamping")
        Me.pnlRelamping.BackColor = System.Drawing.Color.Transparent
        Me.pnlRelamping.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlRelamping.Name = "pnlRelamping"
        '
        'pnlVMC
        '
        resources.ApplyResources(Me.pnlVMC, "pnlVMC")
        Me.pnlVMC.BackColor = System.Drawing.Color.Transparent
        Me.pnlVMC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlVMC.Name = "pnlVMC"
        '
        'pnlContabilizzazione
        '
        resources.ApplyResources(Me.pnlContabilizzazione, "pnlContabilizzazione")
        Me.pnlContabilizzazione.BackColor = System.Drawing.Color.Transparent
        Me.pnlContabilizzazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlContabilizzazione.Name = "pnlContabilizzazione"
        '
        'pnlValvoleRegolazione2
        '
        resources.ApplyResources(Me.pnlValvoleRegolazione2, "pnlValvoleRegolazione2")
        Me.pnlValvoleRegolazione2.BackColor = System.Drawing.Color.Transparent
        Me.pnlValvoleRegolazione2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlValvoleRegolazione2.Name = "pnlValvoleRegolazione2"
        '
        'pnlValvoleRegolazione
        '
        resources.ApplyResources(Me.pnlValvoleRegolazione, "pnlValvoleRegolazione")
        Me.pnlValvoleRegolazione.BackColor = System.Drawing.Color.Transparent
        Me.pnlValvoleRegolazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlValvoleRegolazione.Name = "pnlValvoleRegolazione"
        '
        'pnlPellicoleSolari
        '
        resources.ApplyResources(Me.pnlPellicoleSolari, "pnlPellicoleSolari")
        Me.pnlPellicoleSolari.BackColor = System.Drawing.Color.Transparent
        Me.pnlPellicoleSolari.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPellicoleSolari.Name = "pnlPellicoleSolari"
        '
        'pnlBACS
        '
        resources.ApplyResources(Me.pnlBACS, "pnlBACS")
        Me.pnlBACS.BackColor = System.Drawing.Color.Transparent
        Me.pnlBACS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBACS.Name = "pnlBACS"
        '
        'pnlColonnineRicarica
        '
        resources.ApplyResources(Me.pnlColonnineRicarica, "pnlColonnineRicarica")
        Me.pnlColonnineRicarica.BackColor = System.Drawing.Color.Transparent
        Me.pnlColonnineRicarica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlColonnineRicarica.Name = "pnlColonnineRicarica"
        '
        'pnlSostituzioneSerramenti
        '
        resources.ApplyResources(Me.pnlSostituzioneSerramenti, "pnlSostituzioneSerramenti")
        Me.pnlSostituzioneSerramenti.BackColor = System.Drawing.Color.Transparent
        Me.pnlSostituzioneSerramenti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlSostituzioneSerramenti.Name = "pnlSostituzioneSerramenti"
        '
        'pnlSchermatureMobili
        '
        resources.ApplyResources(Me.pnlSchermatureMobili, "pnlSchermatureMobili")
        Me.pnlSchermatureMobili.BackColor = System.Drawing.Color.Transparent
        Me.pnlSchermatureMobili.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlSchermatureMobili.Name = "pnlSchermatureMobili"
        '
        'pnlPannelliFoto
        '
        resources.ApplyResources(Me.pnlPannelliFoto, "pnlPannelliFoto")
        Me.pnlPannelliFoto.BackColor = System.Drawing.Color.Transparent
        Me.pnlPannelliFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPannelliFoto.Name = "pnlPannelliFoto"
        '
        'pnlCollettoriSolari
        '
        Me.pnlCollettoriSolari.BackColor = System.Drawing.Color.Transparent
        Me.pnlCollettoriSolari.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlCollettoriSolari, "pnlCollettoriSolari")
        Me.pnlCollettoriSolari.Name = "pnlCollettoriSolari"
        '
        'pnlTrasformazioneCentralizzato
        '
        Me.pnlTrasformazioneCentralizzato.BackColor = System.Drawing.Color.Transparent
        Me.pnlTrasformazioneCentralizzato.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlTrasformazioneCentralizzato, "pnlTrasformazioneCentralizzato")
        Me.pnlTrasformazioneCentralizzato.Name = "pnlTrasformazioneCentralizzato"
        '
        'pnlIsolamentoOpache
        '
        Me.pnlIsolamentoOpache.BackColor = System.Drawing.Color.Transparent
        Me.pnlIsolamentoOpache.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlIsolamentoOpache, "pnlIsolamentoOpache")
        Me.pnlIsolamentoOpache.Name = "pnlIsolamentoOpache"
        '
        'pnlRistrutturazione1L
        '
        Me.pnlRistrutturazione1L.BackColor = System.Drawing.Color.Transparent
        Me.pnlRistrutturazione1L.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlRistrutturazione1L, "pnlRistrutturazione1L")
        Me.pnlRistrutturazione1L.Name = "pnlRistrutturazione1L"
        '
        'pnlDemolizioneRicostruzione
        '
        Me.pnlDemolizioneRicostruzione.BackColor = System.Drawing.Color.Transparent
        Me.pnlDemolizioneRicostruzione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pnlDemolizioneRicostruzione, "pnlDemolizioneRicostruzione")
        Me.pnlDemolizioneRicostruzione.Name = "pnlDemolizioneRicostruzione"
        '
        'btnSostituzioneGenGR
        '
        Me.btnSostituzioneGenGR.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSostituzioneGenGR.AutoExpandOnClick = True
        Me.btnSostituzioneGenGR.BackColor = System.Drawing.Color.Transparent
        Me.btnSostituzioneGenGR.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        Me.btnSostituzioneGenGR.FadeEffect = False
        Me.btnSostituzioneGenGR.FocusCuesEnabled = False
        Me.btnSostituzioneGenGR.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        resources.ApplyResources(Me.btnSostituzioneGenGR, "btnSostituzioneGenGR")
        Me.btnSostituzioneGenGR.Name = "btnSostituzioneGenGR"
        Me.btnSostituzioneGenGR.ShowSubItems = False
        Me.btnSostituzioneGenGR.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'btnRiqualificazioneImp
        '
        Me.btnRiqualificazioneImp.Name = "btnRiqualificazioneImp"
        resources.ApplyResources(Me.btnRiqualificazioneImp, "btnRiqualificazioneImp")
        '
        'btnRiqualificazioneImp2
        '
        Me.btnRiqualificazioneImp2.Name = "btnRiqualificazioneImp2"
        resources.ApplyResources(Me.btnRiqualificazioneImp2, "btnRiqualificazioneImp2")
        '
        'ctrConfronta_SelezioneSB
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGrafica)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ctrConfronta_SelezioneSB"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelGrafica.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAltri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNoScrollOnFocus3 As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents btnTrainati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNoScrollOnFocus2 As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents btnTrainanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNoScrollOnFocus1 As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents PanelGrafica As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlRelamping As System.Windows.Forms.Panel
    Friend WithEvents pnlVMC As System.Windows.Forms.Panel
    Friend WithEvents pnlContabilizzazione As System.Windows.Forms.Panel
    Friend WithEvents pnlValvoleRegolazione2 As System.Windows.Forms.Panel
    Friend WithEvents pnlValvoleRegolazione As System.Windows.Forms.Panel
    Friend WithEvents pnlPellicoleSolari As System.Windows.Forms.Panel
    Friend WithEvents pnlBACS As System.Windows.Forms.Panel
    Friend WithEvents pnlColonnineRicarica As System.Windows.Forms.Panel
    Friend WithEvents pnlSostituzioneSerramenti As System.Windows.Forms.Panel
    Friend WithEvents pnlSchermatureMobili As System.Windows.Forms.Panel
    Friend WithEvents pnlPannelliFoto As System.Windows.Forms.Panel
    Friend WithEvents pnlCollettoriSolari As System.Windows.Forms.Panel
    Friend WithEvents pnlTrasformazioneCentralizzato As System.Windows.Forms.Panel
    Friend WithEvents pnlIsolamentoOpache As System.Windows.Forms.Panel
    Friend WithEvents pnlRistrutturazione1L As System.Windows.Forms.Panel
    Friend WithEvents pnlDemolizioneRicostruzione As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPellicole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnValvole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPompeH As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnUTAH As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnContabilizzazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMacchineFrigo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPompeC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnVMC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRelamping As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDemolizioneRicostruzione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRistrutturazione1L As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnIsolamentoOpache As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTrasformazioneCentralizzato As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCollettoriSolari As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSostituzioneGen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnIsolementoOpache2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCollettoriSolari2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSostituzioneGen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPannelliFotovoltaici As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBACS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSchermature As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSerramenti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnColonnine As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSostituzioneGenGR As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnUTAHGR As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPompeCGR As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPompeHGR As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnUTA As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPompeCGR2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnMacchineFrigoGR As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlSostituzioneGen As System.Windows.Forms.Panel
    Friend WithEvents pnlPompeH As System.Windows.Forms.Panel
    Friend WithEvents pnlUTA As System.Windows.Forms.Panel
    Friend WithEvents pnlMacchineFrigo As System.Windows.Forms.Panel
    Friend WithEvents pnlPompeC As System.Windows.Forms.Panel
    Friend WithEvents pnlPompeC2 As System.Windows.Forms.Panel
    Friend WithEvents pnlBarriereArchitettoniche As System.Windows.Forms.Panel
    Friend WithEvents btnBarriere As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlIsolamentoCoperture As System.Windows.Forms.Panel
    Friend WithEvents btnIsolementoCoperture As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnChiusure As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlChiusureOscuranti As System.Windows.Forms.Panel
    Friend WithEvents pnlRiqualificazioneImpianto As System.Windows.Forms.Panel
    Friend WithEvents btnRiqualificazioneImp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRiqualificazioneImp2 As DevComponents.DotNetBar.ButtonItem
End Class
