Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusInvolucro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_ConfrontaSuperbonusInvolucro))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbIsolante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPosizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel28 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel26 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel27 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX6 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX7 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX8 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX9 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX10 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX11 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX12 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalTextBox1 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox2 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox3 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox4 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox5 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox6 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox7 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox8 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox9 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox10 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox11 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalTextBox12 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel13 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel19 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel20 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel22 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel23 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel24 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblConsiglio = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel25 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblTotale = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.tbl.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.Panel2, 6, 5)
        Me.tbl.Controls.Add(Me.Label16, 1, 15)
        Me.tbl.Controls.Add(Me.Label10, 1, 0)
        Me.tbl.Controls.Add(Me.Label8, 3, 0)
        Me.tbl.Controls.Add(Me.Label9, 4, 0)
        Me.tbl.Controls.Add(Me.Label11, 1, 5)
        Me.tbl.Controls.Add(Me.Label12, 1, 10)
        Me.tbl.Controls.Add(Me.Label14, 2, 0)
        Me.tbl.Controls.Add(Me.Label21, 0, 0)
        Me.tbl.Controls.Add(Me.Label22, 0, 5)
        Me.tbl.Controls.Add(Me.Label23, 0, 10)
        Me.tbl.Controls.Add(Me.Label24, 0, 15)
        Me.tbl.Controls.Add(Me.CheckBoxX1, 1, 1)
        Me.tbl.Controls.Add(Me.CheckBoxX2, 1, 2)
        Me.tbl.Controls.Add(Me.CheckBoxX3, 1, 3)
        Me.tbl.Controls.Add(Me.CheckBoxX4, 1, 6)
        Me.tbl.Controls.Add(Me.CheckBoxX5, 1, 11)
        Me.tbl.Controls.Add(Me.CheckBoxX6, 1, 16)
        Me.tbl.Controls.Add(Me.CheckBoxX7, 1, 7)
        Me.tbl.Controls.Add(Me.CheckBoxX8, 1, 12)
        Me.tbl.Controls.Add(Me.CheckBoxX9, 1, 17)
        Me.tbl.Controls.Add(Me.CheckBoxX10, 1, 8)
        Me.tbl.Controls.Add(Me.CheckBoxX11, 1, 13)
        Me.tbl.Controls.Add(Me.CheckBoxX12, 1, 18)
        Me.tbl.Controls.Add(Me.LogicalLabel1, 2, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel2, 2, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel3, 2, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel4, 2, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel5, 2, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel6, 2, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel7, 2, 11)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 2, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel9, 2, 13)
        Me.tbl.Controls.Add(Me.LogicalLabel10, 2, 16)
        Me.tbl.Controls.Add(Me.LogicalLabel11, 2, 17)
        Me.tbl.Controls.Add(Me.LogicalLabel12, 2, 18)
        Me.tbl.Controls.Add(Me.LogicalTextBox1, 4, 1)
        Me.tbl.Controls.Add(Me.LogicalTextBox2, 4, 2)
        Me.tbl.Controls.Add(Me.LogicalTextBox3, 4, 3)
        Me.tbl.Controls.Add(Me.LogicalTextBox4, 4, 6)
        Me.tbl.Controls.Add(Me.LogicalTextBox5, 4, 7)
        Me.tbl.Controls.Add(Me.LogicalTextBox6, 4, 8)
        Me.tbl.Controls.Add(Me.LogicalTextBox7, 4, 11)
        Me.tbl.Controls.Add(Me.LogicalTextBox8, 4, 12)
        Me.tbl.Controls.Add(Me.LogicalTextBox9, 4, 13)
        Me.tbl.Controls.Add(Me.LogicalTextBox10, 4, 16)
        Me.tbl.Controls.Add(Me.LogicalTextBox11, 4, 17)
        Me.tbl.Controls.Add(Me.LogicalTextBox12, 4, 18)
        Me.tbl.Controls.Add(Me.LogicalLabel13, 3, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel14, 3, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel15, 3, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel16, 3, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel17, 3, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel18, 3, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel19, 3, 11)
        Me.tbl.Controls.Add(Me.LogicalLabel20, 3, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel21, 3, 13)
        Me.tbl.Controls.Add(Me.LogicalLabel22, 3, 16)
        Me.tbl.Controls.Add(Me.LogicalLabel23, 3, 17)
        Me.tbl.Controls.Add(Me.LogicalLabel24, 3, 18)
        Me.tbl.Controls.Add(Me.Panel1, 6, 15)
        Me.tbl.Controls.Add(Me.lblTotale, 6, 3)
        Me.tbl.Name = "tbl"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbIsolante)
        Me.Panel2.Controls.Add(Me.cmbPosizione)
        Me.Panel2.Controls.Add(Me.LogicalLabel28)
        Me.Panel2.Controls.Add(Me.LogicalLabel26)
        Me.Panel2.Controls.Add(Me.LogicalLabel27)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.tbl.SetRowSpan(Me.Panel2, 4)
        '
        'cmbIsolante
        '
        resources.ApplyResources(Me.cmbIsolante, "cmbIsolante")
        Me.cmbIsolante.DisplayMember = "Text"
        Me.cmbIsolante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolante.FormattingEnabled = true
        Me.cmbIsolante.Name = "cmbIsolante"
        Me.cmbIsolante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbPosizione
        '
        resources.ApplyResources(Me.cmbPosizione, "cmbPosizione")
        Me.cmbPosizione.DisplayMember = "Text"
        Me.cmbPosizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizione.FormattingEnabled = true
        Me.cmbPosizione.Name = "cmbPosizione"
        Me.cmbPosizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LogicalLabel28
        '
        resources.ApplyResources(Me.LogicalLabel28, "LogicalLabel28")
        Me.LogicalLabel28.Name = "LogicalLabel28"
        '
        'LogicalLabel26
        '
        resources.ApplyResources(Me.LogicalLabel26, "LogicalLabel26")
        Me.LogicalLabel26.Name = "LogicalLabel26"
        '
        'LogicalLabel27
        '
        resources.ApplyResources(Me.LogicalLabel27, "LogicalLabel27")
        Me.LogicalLabel27.Name = "LogicalLabel27"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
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
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.tbl.SetRowSpan(Me.Label21, 2)
        '
        'Label22
        '
        Me.Label22.Image = Global.Termolog.My.Resources.Resources.soffitto1
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        Me.tbl.SetRowSpan(Me.Label22, 2)
        '
        'Label23
        '
        Me.Label23.Image = Global.Termolog.My.Resources.Resources.pavimento1
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        Me.tbl.SetRowSpan(Me.Label23, 2)
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        Me.tbl.SetRowSpan(Me.Label24, 2)
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX1, "CheckBoxX1")
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX2
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX2, "CheckBoxX2")
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX3
        '
        Me.CheckBoxX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX3, "CheckBoxX3")
        Me.CheckBoxX3.Name = "CheckBoxX3"
        Me.CheckBoxX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX4
        '
        Me.CheckBoxX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX4, "CheckBoxX4")
        Me.CheckBoxX4.Name = "CheckBoxX4"
        Me.CheckBoxX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX5
        '
        Me.CheckBoxX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX5, "CheckBoxX5")
        Me.CheckBoxX5.Name = "CheckBoxX5"
        Me.CheckBoxX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX6
        '
        Me.CheckBoxX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX6, "CheckBoxX6")
        Me.CheckBoxX6.Name = "CheckBoxX6"
        Me.CheckBoxX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX7
        '
        Me.CheckBoxX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX7, "CheckBoxX7")
        Me.CheckBoxX7.Name = "CheckBoxX7"
        Me.CheckBoxX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX8
        '
        Me.CheckBoxX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX8, "CheckBoxX8")
        Me.CheckBoxX8.Name = "CheckBoxX8"
        Me.CheckBoxX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX9
        '
        Me.CheckBoxX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX9, "CheckBoxX9")
        Me.CheckBoxX9.Name = "CheckBoxX9"
        Me.CheckBoxX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX10
        '
        Me.CheckBoxX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX10, "CheckBoxX10")
        Me.CheckBoxX10.Name = "CheckBoxX10"
        Me.CheckBoxX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX11
        '
        Me.CheckBoxX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX11, "CheckBoxX11")
        Me.CheckBoxX11.Name = "CheckBoxX11"
        Me.CheckBoxX11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX12
        '
        Me.CheckBoxX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CheckBoxX12, "CheckBoxX12")
        Me.CheckBoxX12.Name = "CheckBoxX12"
        Me.CheckBoxX12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LogicalLabel1
        '
        resources.ApplyResources(Me.LogicalLabel1, "LogicalLabel1")
        Me.LogicalLabel1.Name = "LogicalLabel1"
        '
        'LogicalLabel2
        '
        resources.ApplyResources(Me.LogicalLabel2, "LogicalLabel2")
        Me.LogicalLabel2.Name = "LogicalLabel2"
        '
        'LogicalLabel3
        '
        resources.ApplyResources(Me.LogicalLabel3, "LogicalLabel3")
        Me.LogicalLabel3.Name = "LogicalLabel3"
        '
        'LogicalLabel4
        '
        resources.ApplyResources(Me.LogicalLabel4, "LogicalLabel4")
        Me.LogicalLabel4.Name = "LogicalLabel4"
        '
        'LogicalLabel5
        '
        resources.ApplyResources(Me.LogicalLabel5, "LogicalLabel5")
        Me.LogicalLabel5.Name = "LogicalLabel5"
        '
        'LogicalLabel6
        '
        resources.ApplyResources(Me.LogicalLabel6, "LogicalLabel6")
        Me.LogicalLabel6.Name = "LogicalLabel6"
        '
        'LogicalLabel7
        '
        resources.ApplyResources(Me.LogicalLabel7, "LogicalLabel7")
        Me.LogicalLabel7.Name = "LogicalLabel7"
        '
        'LogicalLabel8
        '
        resources.ApplyResources(Me.LogicalLabel8, "LogicalLabel8")
        Me.LogicalLabel8.Name = "LogicalLabel8"
        '
        'LogicalLabel9
        '
        resources.ApplyResources(Me.LogicalLabel9, "LogicalLabel9")
        Me.LogicalLabel9.Name = "LogicalLabel9"
        '
        'LogicalLabel10
        '
        resources.ApplyResources(Me.LogicalLabel10, "LogicalLabel10")
        Me.LogicalLabel10.Name = "LogicalLabel10"
        '
        'LogicalLabel11
        '
        resources.ApplyResources(Me.LogicalLabel11, "LogicalLabel11")
        Me.LogicalLabel11.Name = "LogicalLabel11"
        '
        'LogicalLabel12
        '
        resources.ApplyResources(Me.LogicalLabel12, "LogicalLabel12")
        Me.LogicalLabel12.Name = "LogicalLabel12"
        '
        'LogicalTextBox1
        '
        resources.ApplyResources(Me.LogicalTextBox1, "LogicalTextBox1")
        Me.LogicalTextBox1.Name = "LogicalTextBox1"
        Me.LogicalTextBox1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox1.ValoreMaxValidazione = 0R
        Me.LogicalTextBox1.ValoreMinValidazione = 0R
        '
        'LogicalTextBox2
        '
        resources.ApplyResources(Me.LogicalTextBox2, "LogicalTextBox2")
        Me.LogicalTextBox2.Name = "LogicalTextBox2"
        Me.LogicalTextBox2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox2.ValoreMaxValidazione = 0R
        Me.LogicalTextBox2.ValoreMinValidazione = 0R
        '
        'LogicalTextBox3
        '
        resources.ApplyResources(Me.LogicalTextBox3, "LogicalTextBox3")
        Me.LogicalTextBox3.Name = "LogicalTextBox3"
        Me.LogicalTextBox3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox3.ValoreMaxValidazione = 0R
        Me.LogicalTextBox3.ValoreMinValidazione = 0R
        '
        'LogicalTextBox4
        '
        resources.ApplyResources(Me.LogicalTextBox4, "LogicalTextBox4")
        Me.LogicalTextBox4.Name = "LogicalTextBox4"
        Me.LogicalTextBox4.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox4.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox4.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox4.ValoreMaxValidazione = 0R
        Me.LogicalTextBox4.ValoreMinValidazione = 0R
        '
        'LogicalTextBox5
        '
        resources.ApplyResources(Me.LogicalTextBox5, "LogicalTextBox5")
        Me.LogicalTextBox5.Name = "LogicalTextBox5"
        Me.LogicalTextBox5.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox5.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox5.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox5.ValoreMaxValidazione = 0R
        Me.LogicalTextBox5.ValoreMinValidazione = 0R
        '
        'LogicalTextBox6
        '
        resources.ApplyResources(Me.LogicalTextBox6, "LogicalTextBox6")
        Me.LogicalTextBox6.Name = "LogicalTextBox6"
        Me.LogicalTextBox6.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox6.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox6.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox6.ValoreMaxValidazione = 0R
        Me.LogicalTextBox6.ValoreMinValidazione = 0R
        '
        'LogicalTextBox7
        '
        resources.ApplyResources(Me.LogicalTextBox7, "LogicalTextBox7")
        Me.LogicalTextBox7.Name = "LogicalTextBox7"
        Me.LogicalTextBox7.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox7.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox7.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox7.ValoreMaxValidazione = 0R
        Me.LogicalTextBox7.ValoreMinValidazione = 0R
        '
        'LogicalTextBox8
        '
        resources.ApplyResources(Me.LogicalTextBox8, "LogicalTextBox8")
        Me.LogicalTextBox8.Name = "LogicalTextBox8"
        Me.LogicalTextBox8.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox8.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox8.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox8.ValoreMaxValidazione = 0R
        Me.LogicalTextBox8.ValoreMinValidazione = 0R
        '
        'LogicalTextBox9
        '
        resources.ApplyResources(Me.LogicalTextBox9, "LogicalTextBox9")
        Me.LogicalTextBox9.Name = "LogicalTextBox9"
        Me.LogicalTextBox9.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox9.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox9.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox9.ValoreMaxValidazione = 0R
        Me.LogicalTextBox9.ValoreMinValidazione = 0R
        '
        'LogicalTextBox10
        '
        resources.ApplyResources(Me.LogicalTextBox10, "LogicalTextBox10")
        Me.LogicalTextBox10.Name = "LogicalTextBox10"
        Me.LogicalTextBox10.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox10.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox10.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox10.ValoreMaxValidazione = 0R
        Me.LogicalTextBox10.ValoreMinValidazione = 0R
        '
        'LogicalTextBox11
        '
        resources.ApplyResources(Me.LogicalTextBox11, "LogicalTextBox11")
        Me.LogicalTextBox11.Name = "LogicalTextBox11"
        Me.LogicalTextBox11.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox11.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox11.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox11.ValoreMaxValidazione = 0R
        Me.LogicalTextBox11.ValoreMinValidazione = 0R
        '
        'LogicalTextBox12
        '
        resources.ApplyResources(Me.LogicalTextBox12, "LogicalTextBox12")
        Me.LogicalTextBox12.Name = "LogicalTextBox12"
        Me.LogicalTextBox12.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.LogicalTextBox12.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.LogicalTextBox12.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.LogicalTextBox12.ValoreMaxValidazione = 0R
        Me.LogicalTextBox12.ValoreMinValidazione = 0R
        '
        'LogicalLabel13
        '
        resources.ApplyResources(Me.LogicalLabel13, "LogicalLabel13")
        Me.LogicalLabel13.Name = "LogicalLabel13"
        '
        'LogicalLabel14
        '
        resources.ApplyResources(Me.LogicalLabel14, "LogicalLabel14")
        Me.LogicalLabel14.Name = "LogicalLabel14"
        '
        'LogicalLabel15
        '
        resources.ApplyResources(Me.LogicalLabel15, "LogicalLabel15")
        Me.LogicalLabel15.Name = "LogicalLabel15"
        '
        'LogicalLabel16
        '
        resources.ApplyResources(Me.LogicalLabel16, "LogicalLabel16")
        Me.LogicalLabel16.Name = "LogicalLabel16"
        '
        'LogicalLabel17
        '
        resources.ApplyResources(Me.LogicalLabel17, "LogicalLabel17")
        Me.LogicalLabel17.Name = "LogicalLabel17"
        '
        'LogicalLabel18
        '
        resources.ApplyResources(Me.LogicalLabel18, "LogicalLabel18")
        Me.LogicalLabel18.Name = "LogicalLabel18"
        '
        'LogicalLabel19
        '
        resources.ApplyResources(Me.LogicalLabel19, "LogicalLabel19")
        Me.LogicalLabel19.Name = "LogicalLabel19"
        '
        'LogicalLabel20
        '
        resources.ApplyResources(Me.LogicalLabel20, "LogicalLabel20")
        Me.LogicalLabel20.Name = "LogicalLabel20"
        '
        'LogicalLabel21
        '
        resources.ApplyResources(Me.LogicalLabel21, "LogicalLabel21")
        Me.LogicalLabel21.Name = "LogicalLabel21"
        '
        'LogicalLabel22
        '
        resources.ApplyResources(Me.LogicalLabel22, "LogicalLabel22")
        Me.LogicalLabel22.Name = "LogicalLabel22"
        '
        'LogicalLabel23
        '
        resources.ApplyResources(Me.LogicalLabel23, "LogicalLabel23")
        Me.LogicalLabel23.Name = "LogicalLabel23"
        '
        'LogicalLabel24
        '
        resources.ApplyResources(Me.LogicalLabel24, "LogicalLabel24")
        Me.LogicalLabel24.Name = "LogicalLabel24"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblConsiglio)
        Me.Panel1.Controls.Add(Me.LogicalLabel25)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.tbl.SetRowSpan(Me.Panel1, 4)
        '
        'lblConsiglio
        '
        resources.ApplyResources(Me.lblConsiglio, "lblConsiglio")
        Me.lblConsiglio.Name = "lblConsiglio"
        '
        'LogicalLabel25
        '
        resources.ApplyResources(Me.LogicalLabel25, "LogicalLabel25")
        Me.LogicalLabel25.Name = "LogicalLabel25"
        '
        'lblTotale
        '
        resources.ApplyResources(Me.lblTotale, "lblTotale")
        Me.lblTotale.Name = "lblTotale"
        '
        'ctrWizard_ConfrontaSuperbonusInvolucro
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrWizard_ConfrontaSuperbonusInvolucro"
        Me.tbl.ResumeLayout(false)
        Me.tbl.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents tbl As TableLayoutPanel
    Friend WithEvents Label16 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX5 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX6 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX7 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX8 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX9 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX10 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX11 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX12 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalTextBox1 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox2 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox3 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox4 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox5 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox6 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox7 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox8 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox9 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox10 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox11 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalTextBox12 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel13 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel17 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel19 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel20 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel21 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel22 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel23 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel24 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents lblTotale As RensaTra.Controlli.LogicalLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblConsiglio As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel25 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LogicalLabel28 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel26 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel27 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents cmbIsolante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPosizione As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
