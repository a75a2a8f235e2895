Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDettagliInterventi
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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
    'È possibile modificarla in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDettagliInterventi))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.tblInvolucro = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInterventiInvolucro = New DevComponents.DotNetBar.LabelX()
        Me.lblCostoInvolucro = New DevComponents.DotNetBar.LabelX()
        Me.txtBarriereIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.chkOpachePiu25 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtBACSIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.lblBarriereIVA = New DevComponents.DotNetBar.LabelX()
        Me.chkOpachePiu25Oriz = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtBACSNonMite = New RensaTra.Controlli.LogicalTextBox()
        Me.chkBarriere = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOpachePiu25Vert = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAreaSerr = New RensaTra.Controlli.LogicalTextBox()
        Me.chkOpacheMeno25 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblBACSIVA = New DevComponents.DotNetBar.LabelX()
        Me.txtBACS = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSchermature = New RensaTra.Controlli.LogicalTextBox()
        Me.lblBACSNonMite = New DevComponents.DotNetBar.LabelX()
        Me.chkBACS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSchermature = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOpacheMeno25Oriz = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOpacheMeno25Vert = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSerramenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSerramenti = New RensaTra.Controlli.LogicalTextBox()
        Me.chkOpacheZNR = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCoperturaZNR = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtOpacheZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtOpachePiu25Oriz = New RensaTra.Controlli.LogicalTextBox()
        Me.txtOpachePiu25Vert = New RensaTra.Controlli.LogicalTextBox()
        Me.lblAreaSerr = New DevComponents.DotNetBar.LabelX()
        Me.txtCoperturaZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtOpacheMeno25Oriz = New RensaTra.Controlli.LogicalTextBox()
        Me.txtOpacheMeno25Vert = New RensaTra.Controlli.LogicalTextBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.txtBarriere = New RensaTra.Controlli.LogicalTextBox()
        Me.tblImpianto = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIlluminazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblIlluminazioneIVA = New DevComponents.DotNetBar.LabelX()
        Me.txtBatterieIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.txtColonnineIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFotoIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.lblInterventiImpianto = New DevComponents.DotNetBar.LabelX()
        Me.lblCostoImpianto = New DevComponents.DotNetBar.LabelX()
        Me.txtBatterieCap = New RensaTra.Controlli.LogicalTextBox()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.txtColonnineNr = New System.Windows.Forms.NumericUpDown()
        Me.chkImpianto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCentralizzato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtColonnine = New RensaTra.Controlli.LogicalTextBox()
        Me.chkImpiantoH = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtFotoPot = New RensaTra.Controlli.LogicalTextBox()
        Me.chkImpiantoW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSolare = New RensaTra.Controlli.LogicalTextBox()
        Me.lblColonnineNr = New DevComponents.DotNetBar.LabelX()
        Me.txtBatterie = New RensaTra.Controlli.LogicalTextBox()
        Me.chkTermoregolazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblColonnineIVA = New DevComponents.DotNetBar.LabelX()
        Me.chkSolare = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCentralizzato = New RensaTra.Controlli.LogicalTextBox()
        Me.chkColonnine = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtImpiantoH = New RensaTra.Controlli.LogicalTextBox()
        Me.lblBatterieCap = New DevComponents.DotNetBar.LabelX()
        Me.txtImpiantoW = New RensaTra.Controlli.LogicalTextBox()
        Me.chkFoto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblBatterieIVA = New DevComponents.DotNetBar.LabelX()
        Me.txtFoto = New RensaTra.Controlli.LogicalTextBox()
        Me.lblFotoIVA = New DevComponents.DotNetBar.LabelX()
        Me.chkBatterie = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblFotoPot = New DevComponents.DotNetBar.LabelX()
        Me.chkImpiantoC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtImpiantoC = New RensaTra.Controlli.LogicalTextBox()
        Me.txtIlluminazione = New RensaTra.Controlli.LogicalTextBox()
        Me.txtIlluminazioneIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblWarningUI2 = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        Me.tblInvolucro.SuspendLayout()
        Me.tblImpianto.SuspendLayout()
        CType(Me.txtColonnineNr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.tblInvolucro, 0, 0)
        Me.tbl.Controls.Add(Me.tblImpianto, 2, 0)
        Me.tbl.Controls.Add(Me.Line3, 1, 0)
        Me.tbl.Controls.Add(Me.lblWarningUI2, 0, 1)
        Me.tbl.Name = "tbl"
        '
        'tblInvolucro
        '
        resources.ApplyResources(Me.tblInvolucro, "tblInvolucro")
        Me.tblInvolucro.Controls.Add(Me.lblInterventiInvolucro, 0, 0)
        Me.tblInvolucro.Controls.Add(Me.lblCostoInvolucro, 1, 0)
        Me.tblInvolucro.Controls.Add(Me.txtBarriereIVA, 1, 17)
        Me.tblInvolucro.Controls.Add(Me.chkOpachePiu25, 0, 2)
        Me.tblInvolucro.Controls.Add(Me.txtBACSIVA, 1, 15)
        Me.tblInvolucro.Controls.Add(Me.lblBarriereIVA, 0, 17)
        Me.tblInvolucro.Controls.Add(Me.chkOpachePiu25Oriz, 0, 3)
        Me.tblInvolucro.Controls.Add(Me.txtBACSNonMite, 1, 14)
        Me.tblInvolucro.Controls.Add(Me.chkBarriere, 0, 16)
        Me.tblInvolucro.Controls.Add(Me.chkOpachePiu25Vert, 0, 4)
        Me.tblInvolucro.Controls.Add(Me.txtAreaSerr, 1, 11)
        Me.tblInvolucro.Controls.Add(Me.chkOpacheMeno25, 0, 5)
        Me.tblInvolucro.Controls.Add(Me.lblBACSIVA, 0, 15)
        Me.tblInvolucro.Controls.Add(Me.txtBACS, 1, 13)
        Me.tblInvolucro.Controls.Add(Me.txtSchermature, 1, 12)
        Me.tblInvolucro.Controls.Add(Me.lblBACSNonMite, 0, 14)
        Me.tblInvolucro.Controls.Add(Me.chkBACS, 0, 13)
        Me.tblInvolucro.Controls.Add(Me.chkSchermature, 0, 12)
        Me.tblInvolucro.Controls.Add(Me.chkOpacheMeno25Oriz, 0, 6)
        Me.tblInvolucro.Controls.Add(Me.chkOpacheMeno25Vert, 0, 7)
        Me.tblInvolucro.Controls.Add(Me.chkSerramenti, 0, 10)
        Me.tblInvolucro.Controls.Add(Me.txtSerramenti, 1, 10)
        Me.tblInvolucro.Controls.Add(Me.chkOpacheZNR, 0, 9)
        Me.tblInvolucro.Controls.Add(Me.chkCoperturaZNR, 0, 8)
        Me.tblInvolucro.Controls.Add(Me.txtOpacheZNR, 1, 9)
        Me.tblInvolucro.Controls.Add(Me.txtOpachePiu25Oriz, 1, 3)
        Me.tblInvolucro.Controls.Add(Me.txtOpachePiu25Vert, 1, 4)
        Me.tblInvolucro.Controls.Add(Me.lblAreaSerr, 0, 11)
        Me.tblInvolucro.Controls.Add(Me.txtCoperturaZNR, 1, 8)
        Me.tblInvolucro.Controls.Add(Me.txtOpacheMeno25Oriz, 1, 6)
        Me.tblInvolucro.Controls.Add(Me.txtOpacheMeno25Vert, 1, 7)
        Me.tblInvolucro.Controls.Add(Me.Line1, 0, 1)
        Me.tblInvolucro.Controls.Add(Me.txtBarriere, 1, 16)
        Me.tblInvolucro.Name = "tblInvolucro"
        '
        'lblInterventiInvolucro
        '
        resources.ApplyResources(Me.lblInterventiInvolucro, "lblInterventiInvolucro")
        '
        '
        '
        Me.lblInterventiInvolucro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInterventiInvolucro.Name = "lblInterventiInvolucro"
        Me.lblInterventiInvolucro.PaddingLeft = 20
        '
        'lblCostoInvolucro
        '
        resources.ApplyResources(Me.lblCostoInvolucro, "lblCostoInvolucro")
        '
        '
        '
        Me.lblCostoInvolucro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCostoInvolucro.Name = "lblCostoInvolucro"
        '
        'txtBarriereIVA
        '
        resources.ApplyResources(Me.txtBarriereIVA, "txtBarriereIVA")
        Me.txtBarriereIVA.Name = "txtBarriereIVA"
        Me.txtBarriereIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBarriereIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBarriereIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBarriereIVA.ValoreMaxValidazione = 0R
        Me.txtBarriereIVA.ValoreMinValidazione = 0R
        '
        'chkOpachePiu25
        '
        resources.ApplyResources(Me.chkOpachePiu25, "chkOpachePiu25")
        '
        '
        '
        Me.chkOpachePiu25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpachePiu25.FocusCuesEnabled = False
        Me.chkOpachePiu25.Name = "chkOpachePiu25"
        Me.chkOpachePiu25.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtBACSIVA
        '
        resources.ApplyResources(Me.txtBACSIVA, "txtBACSIVA")
        Me.txtBACSIVA.Name = "txtBACSIVA"
        Me.txtBACSIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBACSIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBACSIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBACSIVA.ValoreMaxValidazione = 0R
        Me.txtBACSIVA.ValoreMinValidazione = 0R
        '
        'lblBarriereIVA
        '
        resources.ApplyResources(Me.lblBarriereIVA, "lblBarriereIVA")
        '
        '
        '
        Me.lblBarriereIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBarriereIVA.Name = "lblBarriereIVA"
        Me.lblBarriereIVA.PaddingRight = 10
        '
        'chkOpachePiu25Oriz
        '
        resources.ApplyResources(Me.chkOpachePiu25Oriz, "chkOpachePiu25Oriz")
        '
        '
        '
        Me.chkOpachePiu25Oriz.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpachePiu25Oriz.FocusCuesEnabled = False
        Me.chkOpachePiu25Oriz.Name = "chkOpachePiu25Oriz"
        Me.chkOpachePiu25Oriz.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtBACSNonMite
        '
        resources.ApplyResources(Me.txtBACSNonMite, "txtBACSNonMite")
        Me.txtBACSNonMite.Name = "txtBACSNonMite"
        Me.txtBACSNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBACSNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBACSNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBACSNonMite.ValoreMaxValidazione = 0R
        Me.txtBACSNonMite.ValoreMinValidazione = 0R
        '
        'chkBarriere
        '
        resources.ApplyResources(Me.chkBarriere, "chkBarriere")
        '
        '
        '
        Me.chkBarriere.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBarriere.FocusCuesEnabled = False
        Me.chkBarriere.Name = "chkBarriere"
        Me.chkBarriere.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkOpachePiu25Vert
        '
        resources.ApplyResources(Me.chkOpachePiu25Vert, "chkOpachePiu25Vert")
        '
        '
        '
        Me.chkOpachePiu25Vert.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpachePiu25Vert.FocusCuesEnabled = False
        Me.chkOpachePiu25Vert.Name = "chkOpachePiu25Vert"
        Me.chkOpachePiu25Vert.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtAreaSerr
        '
        resources.ApplyResources(Me.txtAreaSerr, "txtAreaSerr")
        Me.txtAreaSerr.Name = "txtAreaSerr"
        Me.txtAreaSerr.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtAreaSerr.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtAreaSerr.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtAreaSerr.ValoreMaxValidazione = 0R
        Me.txtAreaSerr.ValoreMinValidazione = 0R
        '
        'chkOpacheMeno25
        '
        resources.ApplyResources(Me.chkOpacheMeno25, "chkOpacheMeno25")
        '
        '
        '
        Me.chkOpacheMeno25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpacheMeno25.FocusCuesEnabled = False
        Me.chkOpacheMeno25.Name = "chkOpacheMeno25"
        Me.chkOpacheMeno25.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblBACSIVA
        '
        resources.ApplyResources(Me.lblBACSIVA, "lblBACSIVA")
        '
        '
        '
        Me.lblBACSIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBACSIVA.Name = "lblBACSIVA"
        Me.lblBACSIVA.PaddingRight = 10
        '
        'txtBACS
        '
        resources.ApplyResources(Me.txtBACS, "txtBACS")
        Me.txtBACS.Name = "txtBACS"
        Me.txtBACS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBACS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBACS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBACS.ValoreMaxValidazione = 0R
        Me.txtBACS.ValoreMinValidazione = 0R
        '
        'txtSchermature
        '
        resources.ApplyResources(Me.txtSchermature, "txtSchermature")
        Me.txtSchermature.Name = "txtSchermature"
        Me.txtSchermature.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtSchermature.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSchermature.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSchermature.ValoreMaxValidazione = 0R
        Me.txtSchermature.ValoreMinValidazione = 0R
        '
        'lblBACSNonMite
        '
        resources.ApplyResources(Me.lblBACSNonMite, "lblBACSNonMite")
        '
        '
        '
        Me.lblBACSNonMite.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBACSNonMite.Name = "lblBACSNonMite"
        Me.lblBACSNonMite.PaddingRight = 10
        '
        'chkBACS
        '
        resources.ApplyResources(Me.chkBACS, "chkBACS")
        '
        '
        '
        Me.chkBACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBACS.FocusCuesEnabled = False
        Me.chkBACS.Name = "chkBACS"
        Me.chkBACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkSchermature
        '
        resources.ApplyResources(Me.chkSchermature, "chkSchermature")
        '
        '
        '
        Me.chkSchermature.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermature.FocusCuesEnabled = False
        Me.chkSchermature.Name = "chkSchermature"
        Me.chkSchermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkOpacheMeno25Oriz
        '
        resources.ApplyResources(Me.chkOpacheMeno25Oriz, "chkOpacheMeno25Oriz")
        '
        '
        '
        Me.chkOpacheMeno25Oriz.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpacheMeno25Oriz.FocusCuesEnabled = False
        Me.chkOpacheMeno25Oriz.Name = "chkOpacheMeno25Oriz"
        Me.chkOpacheMeno25Oriz.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkOpacheMeno25Vert
        '
        resources.ApplyResources(Me.chkOpacheMeno25Vert, "chkOpacheMeno25Vert")
        '
        '
        '
        Me.chkOpacheMeno25Vert.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpacheMeno25Vert.FocusCuesEnabled = False
        Me.chkOpacheMeno25Vert.Name = "chkOpacheMeno25Vert"
        Me.chkOpacheMeno25Vert.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkSerramenti
        '
        resources.ApplyResources(Me.chkSerramenti, "chkSerramenti")
        '
        '
        '
        Me.chkSerramenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSerramenti.FocusCuesEnabled = False
        Me.chkSerramenti.Name = "chkSerramenti"
        Me.chkSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtSerramenti
        '
        resources.ApplyResources(Me.txtSerramenti, "txtSerramenti")
        Me.txtSerramenti.Name = "txtSerramenti"
        Me.txtSerramenti.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtSerramenti.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSerramenti.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSerramenti.ValoreMaxValidazione = 0R
        Me.txtSerramenti.ValoreMinValidazione = 0R
        '
        'chkOpacheZNR
        '
        resources.ApplyResources(Me.chkOpacheZNR, "chkOpacheZNR")
        '
        '
        '
        Me.chkOpacheZNR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpacheZNR.FocusCuesEnabled = False
        Me.chkOpacheZNR.Name = "chkOpacheZNR"
        Me.chkOpacheZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkCoperturaZNR
        '
        resources.ApplyResources(Me.chkCoperturaZNR, "chkCoperturaZNR")
        '
        '
        '
        Me.chkCoperturaZNR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCoperturaZNR.FocusCuesEnabled = False
        Me.chkCoperturaZNR.Name = "chkCoperturaZNR"
        Me.chkCoperturaZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtOpacheZNR
        '
        resources.ApplyResources(Me.txtOpacheZNR, "txtOpacheZNR")
        Me.txtOpacheZNR.Name = "txtOpacheZNR"
        Me.txtOpacheZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtOpacheZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtOpacheZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtOpacheZNR.ValoreMaxValidazione = 0R
        Me.txtOpacheZNR.ValoreMinValidazione = 0R
        '
        'txtOpachePiu25Oriz
        '
        resources.ApplyResources(Me.txtOpachePiu25Oriz, "txtOpachePiu25Oriz")
        Me.txtOpachePiu25Oriz.Name = "txtOpachePiu25Oriz"
        Me.txtOpachePiu25Oriz.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtOpachePiu25Oriz.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtOpachePiu25Oriz.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtOpachePiu25Oriz.ValoreMaxValidazione = 0R
        Me.txtOpachePiu25Oriz.ValoreMinValidazione = 0R
        '
        'txtOpachePiu25Vert
        '
        resources.ApplyResources(Me.txtOpachePiu25Vert, "txtOpachePiu25Vert")
        Me.txtOpachePiu25Vert.Name = "txtOpachePiu25Vert"
        Me.txtOpachePiu25Vert.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtOpachePiu25Vert.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtOpachePiu25Vert.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtOpachePiu25Vert.ValoreMaxValidazione = 0R
        Me.txtOpachePiu25Vert.ValoreMinValidazione = 0R
        '
        'lblAreaSerr
        '
        resources.ApplyResources(Me.lblAreaSerr, "lblAreaSerr")
        '
        '
        '
        Me.lblAreaSerr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAreaSerr.Name = "lblAreaSerr"
        Me.lblAreaSerr.PaddingRight = 10
        '
        'txtCoperturaZNR
        '
        resources.ApplyResources(Me.txtCoperturaZNR, "txtCoperturaZNR")
        Me.txtCoperturaZNR.Name = "txtCoperturaZNR"
        Me.txtCoperturaZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtCoperturaZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCoperturaZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtCoperturaZNR.ValoreMaxValidazione = 0R
        Me.txtCoperturaZNR.ValoreMinValidazione = 0R
        '
        'txtOpacheMeno25Oriz
        '
        resources.ApplyResources(Me.txtOpacheMeno25Oriz, "txtOpacheMeno25Oriz")
        Me.txtOpacheMeno25Oriz.Name = "txtOpacheMeno25Oriz"
        Me.txtOpacheMeno25Oriz.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtOpacheMeno25Oriz.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtOpacheMeno25Oriz.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtOpacheMeno25Oriz.ValoreMaxValidazione = 0R
        Me.txtOpacheMeno25Oriz.ValoreMinValidazione = 0R
        '
        'txtOpacheMeno25Vert
        '
        resources.ApplyResources(Me.txtOpacheMeno25Vert, "txtOpacheMeno25Vert")
        Me.txtOpacheMeno25Vert.Name = "txtOpacheMeno25Vert"
        Me.txtOpacheMeno25Vert.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtOpacheMeno25Vert.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtOpacheMeno25Vert.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtOpacheMeno25Vert.ValoreMaxValidazione = 0R
        Me.txtOpacheMeno25Vert.ValoreMinValidazione = 0R
        '
        'Line1
        '
        Me.tblInvolucro.SetColumnSpan(Me.Line1, 2)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'txtBarriere
        '
        resources.ApplyResources(Me.txtBarriere, "txtBarriere")
        Me.txtBarriere.Name = "txtBarriere"
        Me.txtBarriere.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBarriere.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBarriere.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBarriere.ValoreMaxValidazione = 0R
        Me.txtBarriere.ValoreMinValidazione = 0R
        '
        'tblImpianto
        '
        resources.ApplyResources(Me.tblImpianto, "tblImpianto")
        Me.tblImpianto.Controls.Add(Me.chkIlluminazione, 0, 18)
        Me.tblImpianto.Controls.Add(Me.lblIlluminazioneIVA, 0, 19)
        Me.tblImpianto.Controls.Add(Me.txtBatterieIVA, 1, 13)
        Me.tblImpianto.Controls.Add(Me.txtColonnineIVA, 1, 16)
        Me.tblImpianto.Controls.Add(Me.txtFotoIVA, 1, 10)
        Me.tblImpianto.Controls.Add(Me.lblInterventiImpianto, 0, 0)
        Me.tblImpianto.Controls.Add(Me.lblCostoImpianto, 1, 0)
        Me.tblImpianto.Controls.Add(Me.txtBatterieCap, 1, 14)
        Me.tblImpianto.Controls.Add(Me.Line2, 0, 1)
        Me.tblImpianto.Controls.Add(Me.txtColonnineNr, 1, 17)
        Me.tblImpianto.Controls.Add(Me.chkImpianto, 0, 2)
        Me.tblImpianto.Controls.Add(Me.chkCentralizzato, 0, 3)
        Me.tblImpianto.Controls.Add(Me.txtColonnine, 1, 15)
        Me.tblImpianto.Controls.Add(Me.chkImpiantoH, 0, 4)
        Me.tblImpianto.Controls.Add(Me.txtFotoPot, 1, 11)
        Me.tblImpianto.Controls.Add(Me.chkImpiantoW, 0, 5)
        Me.tblImpianto.Controls.Add(Me.txtSolare, 1, 8)
        Me.tblImpianto.Controls.Add(Me.lblColonnineNr, 0, 17)
        Me.tblImpianto.Controls.Add(Me.txtBatterie, 1, 12)
        Me.tblImpianto.Controls.Add(Me.chkTermoregolazione, 0, 7)
        Me.tblImpianto.Controls.Add(Me.lblColonnineIVA, 0, 16)
        Me.tblImpianto.Controls.Add(Me.chkSolare, 0, 8)
        Me.tblImpianto.Controls.Add(Me.txtCentralizzato, 1, 3)
        Me.tblImpianto.Controls.Add(Me.chkColonnine, 0, 15)
        Me.tblImpianto.Controls.Add(Me.txtImpiantoH, 1, 4)
        Me.tblImpianto.Controls.Add(Me.lblBatterieCap, 0, 14)
        Me.tblImpianto.Controls.Add(Me.txtImpiantoW, 1, 5)
        Me.tblImpianto.Controls.Add(Me.chkFoto, 0, 9)
        Me.tblImpianto.Controls.Add(Me.lblBatterieIVA, 0, 13)
        Me.tblImpianto.Controls.Add(Me.txtFoto, 1, 9)
        Me.tblImpianto.Controls.Add(Me.lblFotoIVA, 0, 10)
        Me.tblImpianto.Controls.Add(Me.chkBatterie, 0, 12)
        Me.tblImpianto.Controls.Add(Me.lblFotoPot, 0, 11)
        Me.tblImpianto.Controls.Add(Me.chkImpiantoC, 0, 6)
        Me.tblImpianto.Controls.Add(Me.txtImpiantoC, 1, 6)
        Me.tblImpianto.Controls.Add(Me.txtIlluminazione, 1, 18)
        Me.tblImpianto.Controls.Add(Me.txtIlluminazioneIVA, 1, 19)
        Me.tblImpianto.Name = "tblImpianto"
        '
        'chkIlluminazione
        '
        resources.ApplyResources(Me.chkIlluminazione, "chkIlluminazione")
        '
        '
        '
        Me.chkIlluminazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIlluminazione.FocusCuesEnabled = False
        Me.chkIlluminazione.Name = "chkIlluminazione"
        Me.chkIlluminazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblIlluminazioneIVA
        '
        resources.ApplyResources(Me.lblIlluminazioneIVA, "lblIlluminazioneIVA")
        '
        '
        '
        Me.lblIlluminazioneIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblIlluminazioneIVA.Name = "lblIlluminazioneIVA"
        Me.lblIlluminazioneIVA.PaddingRight = 10
        '
        'txtBatterieIVA
        '
        resources.ApplyResources(Me.txtBatterieIVA, "txtBatterieIVA")
        Me.txtBatterieIVA.Name = "txtBatterieIVA"
        Me.txtBatterieIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBatterieIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBatterieIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBatterieIVA.ValoreMaxValidazione = 0R
        Me.txtBatterieIVA.ValoreMinValidazione = 0R
        '
        'txtColonnineIVA
        '
        resources.ApplyResources(Me.txtColonnineIVA, "txtColonnineIVA")
        Me.txtColonnineIVA.Name = "txtColonnineIVA"
        Me.txtColonnineIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtColonnineIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtColonnineIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtColonnineIVA.ValoreMaxValidazione = 0R
        Me.txtColonnineIVA.ValoreMinValidazione = 0R
        '
        'txtFotoIVA
        '
        resources.ApplyResources(Me.txtFotoIVA, "txtFotoIVA")
        Me.txtFotoIVA.Name = "txtFotoIVA"
        Me.txtFotoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtFotoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtFotoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtFotoIVA.ValoreMaxValidazione = 0R
        Me.txtFotoIVA.ValoreMinValidazione = 0R
        '
        'lblInterventiImpianto
        '
        resources.ApplyResources(Me.lblInterventiImpianto, "lblInterventiImpianto")
        '
        '
        '
        Me.lblInterventiImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInterventiImpianto.Name = "lblInterventiImpianto"
        Me.lblInterventiImpianto.PaddingLeft = 20
        '
        'lblCostoImpianto
        '
        resources.ApplyResources(Me.lblCostoImpianto, "lblCostoImpianto")
        '
        '
        '
        Me.lblCostoImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCostoImpianto.Name = "lblCostoImpianto"
        '
        'txtBatterieCap
        '
        resources.ApplyResources(Me.txtBatterieCap, "txtBatterieCap")
        Me.txtBatterieCap.Name = "txtBatterieCap"
        Me.txtBatterieCap.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBatterieCap.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBatterieCap.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBatterieCap.ValoreMaxValidazione = 0R
        Me.txtBatterieCap.ValoreMinValidazione = 0R
        '
        'Line2
        '
        Me.tblImpianto.SetColumnSpan(Me.Line2, 2)
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'txtColonnineNr
        '
        resources.ApplyResources(Me.txtColonnineNr, "txtColonnineNr")
        Me.txtColonnineNr.Name = "txtColonnineNr"
        '
        'chkImpianto
        '
        resources.ApplyResources(Me.chkImpianto, "chkImpianto")
        '
        '
        '
        Me.chkImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpianto.FocusCuesEnabled = False
        Me.chkImpianto.Name = "chkImpianto"
        Me.chkImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkCentralizzato
        '
        resources.ApplyResources(Me.chkCentralizzato, "chkCentralizzato")
        '
        '
        '
        Me.chkCentralizzato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCentralizzato.FocusCuesEnabled = False
        Me.chkCentralizzato.Name = "chkCentralizzato"
        Me.chkCentralizzato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtColonnine
        '
        resources.ApplyResources(Me.txtColonnine, "txtColonnine")
        Me.txtColonnine.Name = "txtColonnine"
        Me.txtColonnine.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtColonnine.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtColonnine.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtColonnine.ValoreMaxValidazione = 0R
        Me.txtColonnine.ValoreMinValidazione = 0R
        '
        'chkImpiantoH
        '
        resources.ApplyResources(Me.chkImpiantoH, "chkImpiantoH")
        '
        '
        '
        Me.chkImpiantoH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpiantoH.FocusCuesEnabled = False
        Me.chkImpiantoH.Name = "chkImpiantoH"
        Me.chkImpiantoH.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtFotoPot
        '
        resources.ApplyResources(Me.txtFotoPot, "txtFotoPot")
        Me.txtFotoPot.Name = "txtFotoPot"
        Me.txtFotoPot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtFotoPot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtFotoPot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtFotoPot.ValoreMaxValidazione = 0R
        Me.txtFotoPot.ValoreMinValidazione = 0R
        '
        'chkImpiantoW
        '
        resources.ApplyResources(Me.chkImpiantoW, "chkImpiantoW")
        '
        '
        '
        Me.chkImpiantoW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpiantoW.FocusCuesEnabled = False
        Me.chkImpiantoW.Name = "chkImpiantoW"
        Me.chkImpiantoW.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtSolare
        '
        resources.ApplyResources(Me.txtSolare, "txtSolare")
        Me.txtSolare.Name = "txtSolare"
        Me.txtSolare.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtSolare.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSolare.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtSolare.ValoreMaxValidazione = 0R
        Me.txtSolare.ValoreMinValidazione = 0R
        '
        'lblColonnineNr
        '
        resources.ApplyResources(Me.lblColonnineNr, "lblColonnineNr")
        '
        '
        '
        Me.lblColonnineNr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblColonnineNr.Name = "lblColonnineNr"
        Me.lblColonnineNr.PaddingRight = 10
        '
        'txtBatterie
        '
        resources.ApplyResources(Me.txtBatterie, "txtBatterie")
        Me.txtBatterie.Name = "txtBatterie"
        Me.txtBatterie.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtBatterie.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtBatterie.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtBatterie.ValoreMaxValidazione = 0R
        Me.txtBatterie.ValoreMinValidazione = 0R
        '
        'chkTermoregolazione
        '
        resources.ApplyResources(Me.chkTermoregolazione, "chkTermoregolazione")
        '
        '
        '
        Me.chkTermoregolazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTermoregolazione.FocusCuesEnabled = False
        Me.chkTermoregolazione.Name = "chkTermoregolazione"
        Me.chkTermoregolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblColonnineIVA
        '
        resources.ApplyResources(Me.lblColonnineIVA, "lblColonnineIVA")
        '
        '
        '
        Me.lblColonnineIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblColonnineIVA.Name = "lblColonnineIVA"
        Me.lblColonnineIVA.PaddingRight = 10
        '
        'chkSolare
        '
        resources.ApplyResources(Me.chkSolare, "chkSolare")
        '
        '
        '
        Me.chkSolare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSolare.FocusCuesEnabled = False
        Me.chkSolare.Name = "chkSolare"
        Me.chkSolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtCentralizzato
        '
        resources.ApplyResources(Me.txtCentralizzato, "txtCentralizzato")
        Me.txtCentralizzato.Name = "txtCentralizzato"
        Me.txtCentralizzato.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtCentralizzato.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCentralizzato.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtCentralizzato.ValoreMaxValidazione = 0R
        Me.txtCentralizzato.ValoreMinValidazione = 0R
        '
        'chkColonnine
        '
        resources.ApplyResources(Me.chkColonnine, "chkColonnine")
        '
        '
        '
        Me.chkColonnine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkColonnine.FocusCuesEnabled = False
        Me.chkColonnine.Name = "chkColonnine"
        Me.chkColonnine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtImpiantoH
        '
        resources.ApplyResources(Me.txtImpiantoH, "txtImpiantoH")
        Me.txtImpiantoH.Name = "txtImpiantoH"
        Me.txtImpiantoH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtImpiantoH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtImpiantoH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtImpiantoH.ValoreMaxValidazione = 0R
        Me.txtImpiantoH.ValoreMinValidazione = 0R
        '
        'lblBatterieCap
        '
        resources.ApplyResources(Me.lblBatterieCap, "lblBatterieCap")
        '
        '
        '
        Me.lblBatterieCap.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBatterieCap.Name = "lblBatterieCap"
        Me.lblBatterieCap.PaddingRight = 10
        '
        'txtImpiantoW
        '
        resources.ApplyResources(Me.txtImpiantoW, "txtImpiantoW")
        Me.txtImpiantoW.Name = "txtImpiantoW"
        Me.txtImpiantoW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtImpiantoW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtImpiantoW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtImpiantoW.ValoreMaxValidazione = 0R
        Me.txtImpiantoW.ValoreMinValidazione = 0R
        '
        'chkFoto
        '
        resources.ApplyResources(Me.chkFoto, "chkFoto")
        '
        '
        '
        Me.chkFoto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFoto.FocusCuesEnabled = False
        Me.chkFoto.Name = "chkFoto"
        Me.chkFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblBatterieIVA
        '
        resources.ApplyResources(Me.lblBatterieIVA, "lblBatterieIVA")
        '
        '
        '
        Me.lblBatterieIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblBatterieIVA.Name = "lblBatterieIVA"
        Me.lblBatterieIVA.PaddingRight = 10
        '
        'txtFoto
        '
        resources.ApplyResources(Me.txtFoto, "txtFoto")
        Me.txtFoto.Name = "txtFoto"
        Me.txtFoto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtFoto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtFoto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtFoto.ValoreMaxValidazione = 0R
        Me.txtFoto.ValoreMinValidazione = 0R
        '
        'lblFotoIVA
        '
        resources.ApplyResources(Me.lblFotoIVA, "lblFotoIVA")
        '
        '
        '
        Me.lblFotoIVA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFotoIVA.Name = "lblFotoIVA"
        Me.lblFotoIVA.PaddingRight = 10
        '
        'chkBatterie
        '
        resources.ApplyResources(Me.chkBatterie, "chkBatterie")
        '
        '
        '
        Me.chkBatterie.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBatterie.FocusCuesEnabled = False
        Me.chkBatterie.Name = "chkBatterie"
        Me.chkBatterie.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblFotoPot
        '
        resources.ApplyResources(Me.lblFotoPot, "lblFotoPot")
        '
        '
        '
        Me.lblFotoPot.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFotoPot.Name = "lblFotoPot"
        Me.lblFotoPot.PaddingRight = 10
        '
        'chkImpiantoC
        '
        resources.ApplyResources(Me.chkImpiantoC, "chkImpiantoC")
        '
        '
        '
        Me.chkImpiantoC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpiantoC.FocusCuesEnabled = False
        Me.chkImpiantoC.Name = "chkImpiantoC"
        Me.chkImpiantoC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtImpiantoC
        '
        resources.ApplyResources(Me.txtImpiantoC, "txtImpiantoC")
        Me.txtImpiantoC.Name = "txtImpiantoC"
        Me.txtImpiantoC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtImpiantoC.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtImpiantoC.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtImpiantoC.ValoreMaxValidazione = 0R
        Me.txtImpiantoC.ValoreMinValidazione = 0R
        '
        'txtIlluminazione
        '
        resources.ApplyResources(Me.txtIlluminazione, "txtIlluminazione")
        Me.txtIlluminazione.Name = "txtIlluminazione"
        Me.txtIlluminazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtIlluminazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtIlluminazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtIlluminazione.ValoreMaxValidazione = 0R
        Me.txtIlluminazione.ValoreMinValidazione = 0R
        '
        'txtIlluminazioneIVA
        '
        resources.ApplyResources(Me.txtIlluminazioneIVA, "txtIlluminazioneIVA")
        Me.txtIlluminazioneIVA.Name = "txtIlluminazioneIVA"
        Me.txtIlluminazioneIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Double
        Me.txtIlluminazioneIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtIlluminazioneIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtIlluminazioneIVA.ValoreMaxValidazione = 0R
        Me.txtIlluminazioneIVA.ValoreMinValidazione = 0R
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        Me.Line3.VerticalLine = True
        '
        'lblWarningUI2
        '
        resources.ApplyResources(Me.lblWarningUI2, "lblWarningUI2")
        '
        '
        '
        Me.lblWarningUI2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblWarningUI2, 4)
        Me.lblWarningUI2.Name = "lblWarningUI2"
        Me.lblWarningUI2.PaddingRight = 10
        '
        'ctrDettagliInterventi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.DoubleBuffered = True
        Me.Name = "ctrDettagliInterventi"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.tblInvolucro.ResumeLayout(False)
        Me.tblInvolucro.PerformLayout()
        Me.tblImpianto.ResumeLayout(False)
        Me.tblImpianto.PerformLayout()
        CType(Me.txtColonnineNr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblCostoInvolucro As DevComponents.DotNetBar.LabelX
    Private WithEvents lblInterventiInvolucro As DevComponents.DotNetBar.LabelX
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents txtOpachePiu25Oriz As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtOpachePiu25Vert As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtOpacheMeno25Oriz As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtOpacheMeno25Vert As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtCoperturaZNR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtOpacheZNR As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtSerramenti As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtSchermature As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtCentralizzato As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtFoto As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBatterie As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtColonnine As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBACS As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBarriere As RensaTra.Controlli.LogicalTextBox
    Private WithEvents chkBarriere As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkBatterie As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkColonnine As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkBACS As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpachePiu25 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpachePiu25Oriz As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpachePiu25Vert As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpacheMeno25 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpacheMeno25Oriz As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpacheMeno25Vert As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCoperturaZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkOpacheZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSerramenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSchermature As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkImpianto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkFoto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCentralizzato As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblInterventiImpianto As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCostoImpianto As DevComponents.DotNetBar.LabelX
    Private WithEvents txtImpiantoW As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtImpiantoH As RensaTra.Controlli.LogicalTextBox
    Private WithEvents chkImpiantoH As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkImpiantoW As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents txtBatterieCap As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtFotoPot As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblColonnineNr As DevComponents.DotNetBar.LabelX
    Private WithEvents lblBatterieCap As DevComponents.DotNetBar.LabelX
    Private WithEvents lblFotoPot As DevComponents.DotNetBar.LabelX
    Private WithEvents txtColonnineNr As System.Windows.Forms.NumericUpDown
    Private WithEvents chkTermoregolazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents txtSolare As RensaTra.Controlli.LogicalTextBox
    Private WithEvents chkSolare As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents txtAreaSerr As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblWarningUI2 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAreaSerr As DevComponents.DotNetBar.LabelX
    Private WithEvents txtBarriereIVA As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBACSIVA As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBACSNonMite As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblBACSNonMite As DevComponents.DotNetBar.LabelX
    Private WithEvents lblBACSIVA As DevComponents.DotNetBar.LabelX
    Private WithEvents lblBarriereIVA As DevComponents.DotNetBar.LabelX
    Private WithEvents txtColonnineIVA As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblColonnineIVA As DevComponents.DotNetBar.LabelX
    Private WithEvents txtFotoIVA As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtBatterieIVA As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblBatterieIVA As DevComponents.DotNetBar.LabelX
    Private WithEvents lblFotoIVA As DevComponents.DotNetBar.LabelX
    Friend WithEvents tblInvolucro As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblImpianto As System.Windows.Forms.TableLayoutPanel
    Private WithEvents chkIlluminazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblIlluminazioneIVA As DevComponents.DotNetBar.LabelX
    Private WithEvents chkImpiantoC As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents txtImpiantoC As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtIlluminazione As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtIlluminazioneIVA As RensaTra.Controlli.LogicalTextBox

End Class
End Namespace
