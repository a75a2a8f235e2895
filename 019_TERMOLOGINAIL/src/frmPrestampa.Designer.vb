<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrestampa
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
        Me.components = New System.ComponentModel.Container()
        Me.tlRelazioneTecnica = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCopertina = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDatiGenerali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRiassuntoGeneratori = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSchedeGeneratori = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRiassuntoVasiEsp = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDimensionamentoDispGen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDimensionamentoDispCirc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tlDenunciaImpianto = New System.Windows.Forms.TableLayoutPanel()
        Me.chkStampaDenuncia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaRD = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaRR = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaRRGen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaRRCir = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaCollaudo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkStampaDatiComp = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llDeselezionaTutto = New System.Windows.Forms.LinkLabel()
        Me.llSelezionaTutto = New System.Windows.Forms.LinkLabel()
        Me.butStampa = New System.Windows.Forms.Button()
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tlRelazioneTecnica.SuspendLayout()
        Me.tlDenunciaImpianto.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlRelazioneTecnica
        '
        Me.tlRelazioneTecnica.ColumnCount = 2
        Me.tlRelazioneTecnica.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlRelazioneTecnica.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlRelazioneTecnica.Controls.Add(Me.chkCopertina, 0, 0)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkDatiGenerali, 0, 1)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkRiassuntoGeneratori, 0, 2)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkSchedeGeneratori, 0, 3)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkRiassuntoVasiEsp, 0, 4)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkDimensionamentoDispGen, 0, 5)
        Me.tlRelazioneTecnica.Controls.Add(Me.chkDimensionamentoDispCirc, 0, 6)
        Me.tlRelazioneTecnica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tlRelazioneTecnica.Location = New System.Drawing.Point(24, 43)
        Me.tlRelazioneTecnica.Name = "tlRelazioneTecnica"
        Me.tlRelazioneTecnica.RowCount = 9
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlRelazioneTecnica.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlRelazioneTecnica.Size = New System.Drawing.Size(308, 193)
        Me.tlRelazioneTecnica.TabIndex = 21
        '
        'chkCopertina
        '
        Me.chkCopertina.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCopertina.AutoSize = True
        '
        '
        '
        Me.chkCopertina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCopertina.Checked = True
        Me.chkCopertina.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopertina.CheckValue = "Y"
        Me.chkCopertina.Location = New System.Drawing.Point(3, 3)
        Me.chkCopertina.Name = "chkCopertina"
        Me.chkCopertina.Size = New System.Drawing.Size(80, 20)
        Me.chkCopertina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkCopertina.TabIndex = 12
        Me.chkCopertina.Text = "Copertina"
        '
        'chkDatiGenerali
        '
        Me.chkDatiGenerali.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDatiGenerali.AutoSize = True
        '
        '
        '
        Me.chkDatiGenerali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDatiGenerali.Checked = True
        Me.chkDatiGenerali.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatiGenerali.CheckValue = "Y"
        Me.chkDatiGenerali.Location = New System.Drawing.Point(3, 29)
        Me.chkDatiGenerali.Name = "chkDatiGenerali"
        Me.chkDatiGenerali.Size = New System.Drawing.Size(97, 20)
        Me.chkDatiGenerali.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkDatiGenerali.TabIndex = 10
        Me.chkDatiGenerali.Text = "Dati generali"
        '
        'chkRiassuntoGeneratori
        '
        Me.chkRiassuntoGeneratori.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRiassuntoGeneratori.AutoSize = True
        '
        '
        '
        Me.chkRiassuntoGeneratori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiassuntoGeneratori.Checked = True
        Me.chkRiassuntoGeneratori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRiassuntoGeneratori.CheckValue = "Y"
        Me.chkRiassuntoGeneratori.Location = New System.Drawing.Point(3, 55)
        Me.chkRiassuntoGeneratori.Name = "chkRiassuntoGeneratori"
        Me.chkRiassuntoGeneratori.Size = New System.Drawing.Size(197, 20)
        Me.chkRiassuntoGeneratori.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkRiassuntoGeneratori.TabIndex = 11
        Me.chkRiassuntoGeneratori.Text = "Riassunto generatori e gruppi"
        '
        'chkSchedeGeneratori
        '
        Me.chkSchedeGeneratori.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSchedeGeneratori.AutoSize = True
        '
        '
        '
        Me.chkSchedeGeneratori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchedeGeneratori.Checked = True
        Me.chkSchedeGeneratori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSchedeGeneratori.CheckValue = "Y"
        Me.chkSchedeGeneratori.Location = New System.Drawing.Point(3, 81)
        Me.chkSchedeGeneratori.Name = "chkSchedeGeneratori"
        Me.chkSchedeGeneratori.Size = New System.Drawing.Size(130, 20)
        Me.chkSchedeGeneratori.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkSchedeGeneratori.TabIndex = 13
        Me.chkSchedeGeneratori.Text = "Schede generatori"
        '
        'chkRiassuntoVasiEsp
        '
        Me.chkRiassuntoVasiEsp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRiassuntoVasiEsp.AutoSize = True
        '
        '
        '
        Me.chkRiassuntoVasiEsp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiassuntoVasiEsp.Checked = True
        Me.chkRiassuntoVasiEsp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRiassuntoVasiEsp.CheckValue = "Y"
        Me.chkRiassuntoVasiEsp.Location = New System.Drawing.Point(3, 107)
        Me.chkRiassuntoVasiEsp.Name = "chkRiassuntoVasiEsp"
        Me.chkRiassuntoVasiEsp.Size = New System.Drawing.Size(189, 20)
        Me.chkRiassuntoVasiEsp.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkRiassuntoVasiEsp.TabIndex = 18
        Me.chkRiassuntoVasiEsp.Text = "Riassunto vasi di espansione"
        '
        'chkDimensionamentoDispGen
        '
        Me.chkDimensionamentoDispGen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDimensionamentoDispGen.AutoSize = True
        '
        '
        '
        Me.chkDimensionamentoDispGen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDimensionamentoDispGen.Checked = True
        Me.chkDimensionamentoDispGen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDimensionamentoDispGen.CheckValue = "Y"
        Me.chkDimensionamentoDispGen.Location = New System.Drawing.Point(3, 133)
        Me.chkDimensionamentoDispGen.Name = "chkDimensionamentoDispGen"
        Me.chkDimensionamentoDispGen.Size = New System.Drawing.Size(257, 20)
        Me.chkDimensionamentoDispGen.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkDimensionamentoDispGen.TabIndex = 19
        Me.chkDimensionamentoDispGen.Text = "Dimensionamento dispositivi generatori"
        '
        'chkDimensionamentoDispCirc
        '
        Me.chkDimensionamentoDispCirc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDimensionamentoDispCirc.AutoSize = True
        '
        '
        '
        Me.chkDimensionamentoDispCirc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDimensionamentoDispCirc.Checked = True
        Me.chkDimensionamentoDispCirc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDimensionamentoDispCirc.CheckValue = "Y"
        Me.chkDimensionamentoDispCirc.Location = New System.Drawing.Point(3, 159)
        Me.chkDimensionamentoDispCirc.Name = "chkDimensionamentoDispCirc"
        Me.chkDimensionamentoDispCirc.Size = New System.Drawing.Size(235, 20)
        Me.chkDimensionamentoDispCirc.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkDimensionamentoDispCirc.TabIndex = 20
        Me.chkDimensionamentoDispCirc.Text = "Dimensionamento dispositivi circuiti"
        '
        'tlDenunciaImpianto
        '
        Me.tlDenunciaImpianto.ColumnCount = 2
        Me.tlDenunciaImpianto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlDenunciaImpianto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaDenuncia, 0, 0)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaRD, 0, 1)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaRR, 0, 2)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaRRGen, 0, 3)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaRRCir, 0, 4)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaCollaudo, 0, 5)
        Me.tlDenunciaImpianto.Controls.Add(Me.chkStampaDatiComp, 0, 6)
        Me.tlDenunciaImpianto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tlDenunciaImpianto.Location = New System.Drawing.Point(24, 43)
        Me.tlDenunciaImpianto.Name = "tlDenunciaImpianto"
        Me.tlDenunciaImpianto.RowCount = 9
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlDenunciaImpianto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlDenunciaImpianto.Size = New System.Drawing.Size(308, 194)
        Me.tlDenunciaImpianto.TabIndex = 20
        '
        'chkStampaDenuncia
        '
        Me.chkStampaDenuncia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaDenuncia.AutoSize = True
        '
        '
        '
        Me.chkStampaDenuncia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaDenuncia.Checked = True
        Me.chkStampaDenuncia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaDenuncia.CheckValue = "Y"
        Me.chkStampaDenuncia.Location = New System.Drawing.Point(3, 3)
        Me.chkStampaDenuncia.Name = "chkStampaDenuncia"
        Me.chkStampaDenuncia.Size = New System.Drawing.Size(182, 20)
        Me.chkStampaDenuncia.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaDenuncia.TabIndex = 12
        Me.chkStampaDenuncia.Text = "Denuncia impianto termico"
        '
        'chkStampaRD
        '
        Me.chkStampaRD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaRD.AutoSize = True
        '
        '
        '
        Me.chkStampaRD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaRD.Checked = True
        Me.chkStampaRD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaRD.CheckValue = "Y"
        Me.chkStampaRD.Location = New System.Drawing.Point(3, 29)
        Me.chkStampaRD.Name = "chkStampaRD"
        Me.chkStampaRD.Size = New System.Drawing.Size(90, 20)
        Me.chkStampaRD.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaRD.TabIndex = 10
        Me.chkStampaRD.Text = "Modulo RD"
        '
        'chkStampaRR
        '
        Me.chkStampaRR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaRR.AutoSize = True
        '
        '
        '
        Me.chkStampaRR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaRR.Checked = True
        Me.chkStampaRR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaRR.CheckValue = "Y"
        Me.chkStampaRR.Location = New System.Drawing.Point(3, 55)
        Me.chkStampaRR.Name = "chkStampaRR"
        Me.chkStampaRR.Size = New System.Drawing.Size(88, 20)
        Me.chkStampaRR.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaRR.TabIndex = 11
        Me.chkStampaRR.Text = "Modulo RR"
        '
        'chkStampaRRGen
        '
        Me.chkStampaRRGen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaRRGen.AutoSize = True
        '
        '
        '
        Me.chkStampaRRGen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaRRGen.Checked = True
        Me.chkStampaRRGen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaRRGen.CheckValue = "Y"
        Me.chkStampaRRGen.Location = New System.Drawing.Point(3, 81)
        Me.chkStampaRRGen.Name = "chkStampaRRGen"
        Me.chkStampaRRGen.Size = New System.Drawing.Size(151, 20)
        Me.chkStampaRRGen.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaRRGen.TabIndex = 13
        Me.chkStampaRRGen.Text = "Moduli RR/Generatori"
        '
        'chkStampaRRCir
        '
        Me.chkStampaRRCir.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaRRCir.AutoSize = True
        '
        '
        '
        Me.chkStampaRRCir.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaRRCir.Checked = True
        Me.chkStampaRRCir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaRRCir.CheckValue = "Y"
        Me.chkStampaRRCir.Location = New System.Drawing.Point(3, 107)
        Me.chkStampaRRCir.Name = "chkStampaRRCir"
        Me.chkStampaRRCir.Size = New System.Drawing.Size(130, 20)
        Me.chkStampaRRCir.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaRRCir.TabIndex = 18
        Me.chkStampaRRCir.Text = "Moduli RR/Circuiti"
        '
        'chkStampaCollaudo
        '
        Me.chkStampaCollaudo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaCollaudo.AutoSize = True
        '
        '
        '
        Me.chkStampaCollaudo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaCollaudo.Checked = True
        Me.chkStampaCollaudo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaCollaudo.CheckValue = "Y"
        Me.chkStampaCollaudo.Location = New System.Drawing.Point(3, 133)
        Me.chkStampaCollaudo.Name = "chkStampaCollaudo"
        Me.chkStampaCollaudo.Size = New System.Drawing.Size(143, 20)
        Me.chkStampaCollaudo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaCollaudo.TabIndex = 19
        Me.chkStampaCollaudo.Text = "Richiesta di collaudo"
        '
        'chkStampaDatiComp
        '
        Me.chkStampaDatiComp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStampaDatiComp.AutoSize = True
        '
        '
        '
        Me.chkStampaDatiComp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampaDatiComp.Checked = True
        Me.chkStampaDatiComp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStampaDatiComp.CheckValue = "Y"
        Me.chkStampaDatiComp.Location = New System.Drawing.Point(3, 159)
        Me.chkStampaDatiComp.Name = "chkStampaDatiComp"
        Me.chkStampaDatiComp.Size = New System.Drawing.Size(241, 20)
        Me.chkStampaDatiComp.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkStampaDatiComp.TabIndex = 20
        Me.chkStampaDatiComp.Text = "Dati complementari relazione tecnica"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.llDeselezionaTutto)
        Me.Panel1.Controls.Add(Me.llSelezionaTutto)
        Me.Panel1.Controls.Add(Me.butStampa)
        Me.Panel1.Controls.Add(Me.butAnnulla)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.tlDenunciaImpianto)
        Me.Panel1.Controls.Add(Me.tlRelazioneTecnica)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(425, 306)
        Me.Panel1.TabIndex = 12
        '
        'llDeselezionaTutto
        '
        Me.llDeselezionaTutto.AutoSize = True
        Me.llDeselezionaTutto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.llDeselezionaTutto.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llDeselezionaTutto.LinkColor = System.Drawing.Color.Black
        Me.llDeselezionaTutto.Location = New System.Drawing.Point(128, 240)
        Me.llDeselezionaTutto.Name = "llDeselezionaTutto"
        Me.llDeselezionaTutto.Size = New System.Drawing.Size(116, 19)
        Me.llDeselezionaTutto.TabIndex = 27
        Me.llDeselezionaTutto.TabStop = True
        Me.llDeselezionaTutto.Text = "Deseleziona tutto"
        '
        'llSelezionaTutto
        '
        Me.llSelezionaTutto.AutoSize = True
        Me.llSelezionaTutto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.llSelezionaTutto.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llSelezionaTutto.LinkColor = System.Drawing.Color.Black
        Me.llSelezionaTutto.Location = New System.Drawing.Point(22, 240)
        Me.llSelezionaTutto.Name = "llSelezionaTutto"
        Me.llSelezionaTutto.Size = New System.Drawing.Size(100, 19)
        Me.llSelezionaTutto.TabIndex = 26
        Me.llSelezionaTutto.TabStop = True
        Me.llSelezionaTutto.Text = "Seleziona tutto"
        '
        'butStampa
        '
        Me.butStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampa.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.butStampa.Location = New System.Drawing.Point(338, 271)
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(75, 23)
        Me.butStampa.TabIndex = 25
        Me.butStampa.Text = "Compila"
        Me.butStampa.UseVisualStyleBackColor = True
        '
        'butAnnulla
        '
        Me.butAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAnnulla.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.butAnnulla.Location = New System.Drawing.Point(257, 271)
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.butAnnulla.TabIndex = 24
        Me.butAnnulla.Text = "Annulla"
        Me.butAnnulla.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(20, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 19)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Seleziona quali capitoli vuoi stampare"
        '
        'frmPrestampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 306)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrestampa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stampa relazione"
        Me.tlRelazioneTecnica.ResumeLayout(False)
        Me.tlRelazioneTecnica.PerformLayout()
        Me.tlDenunciaImpianto.ResumeLayout(False)
        Me.tlDenunciaImpianto.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlDenunciaImpianto As TableLayoutPanel
    Friend WithEvents chkStampaDenuncia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStampaRD As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStampaRR As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStampaRRGen As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents chkStampaRRCir As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStampaCollaudo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkStampaDatiComp As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tlRelazioneTecnica As TableLayoutPanel
    Friend WithEvents chkCopertina As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDatiGenerali As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRiassuntoGeneratori As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSchedeGeneratori As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRiassuntoVasiEsp As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDimensionamentoDispGen As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDimensionamentoDispCirc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents butStampa As Button
    Friend WithEvents butAnnulla As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents llDeselezionaTutto As LinkLabel
    Friend WithEvents llSelezionaTutto As LinkLabel
End Class
