Namespace TERMOLOG.Impianti
Partial Class ctrRisultati
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows.Form
    'Può essere modificata in Progettazione Windows.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati))
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo4 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo5 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo6 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo7 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo8 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo9 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo10 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo11 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo12 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo13 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo14 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo15 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo16 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblVelocitaTubi = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPTot = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPv = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVelocitaMAX = New System.Windows.Forms.TextBox()
        Me.txtVelocitaMIN = New System.Windows.Forms.TextBox()
        Me.txtPotenzaTermica = New System.Windows.Forms.TextBox()
        Me.txtVasoEspansione = New System.Windows.Forms.TextBox()
        Me.txtPortataPompa = New System.Windows.Forms.TextBox()
        Me.txtPrevalenzaPompa = New System.Windows.Forms.TextBox()
        Me.foglioRad = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelRadiatori = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.foglioPann = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelPannelli = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.foglioVentil = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelVentilo = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.foglioColl = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelCollettori = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.Cell1 = New DevComponents.AdvTree.Cell()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.Cell2 = New DevComponents.AdvTree.Cell()
        Me.Node3 = New DevComponents.AdvTree.Node()
        Me.Cell3 = New DevComponents.AdvTree.Cell()
        Me.Node4 = New DevComponents.AdvTree.Node()
        Me.Cell4 = New DevComponents.AdvTree.Cell()
        Me.Node5 = New DevComponents.AdvTree.Node()
        Me.Cell5 = New DevComponents.AdvTree.Cell()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelRAD = New System.Windows.Forms.Panel()
        Me.PanelRadiatori_Comandi = New System.Windows.Forms.Panel()
        Me.btnRadiatori_Assegna = New DevComponents.DotNetBar.ButtonX()
        Me.btnRadiatori_Modifica = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPAN = New System.Windows.Forms.Panel()
        Me.PanelVENT = New System.Windows.Forms.Panel()
        Me.PanelBIL = New System.Windows.Forms.Panel()
        Me.PanelMain.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        CType(Me.foglioRad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRadiatori.SuspendLayout()
        CType(Me.foglioPann, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPannelli.SuspendLayout()
        CType(Me.foglioVentil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVentilo.SuspendLayout()
        CType(Me.foglioColl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCollettori.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRAD.SuspendLayout()
        Me.PanelRadiatori_Comandi.SuspendLayout()
        Me.PanelPAN.SuspendLayout()
        Me.PanelVENT.SuspendLayout()
        Me.PanelBIL.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PanelRisultati)
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelRisultati
        '
        Me.PanelRisultati.BackColor = System.Drawing.Color.White
        Me.PanelRisultati.Controls.Add(Me.ListView1)
        Me.PanelRisultati.Controls.Add(Me.Label13)
        Me.PanelRisultati.Controls.Add(Me.lblVelocitaTubi)
        Me.PanelRisultati.Controls.Add(Me.Label10)
        Me.PanelRisultati.Controls.Add(Me.Label9)
        Me.PanelRisultati.Controls.Add(Me.txtPTot)
        Me.PanelRisultati.Controls.Add(Me.Label7)
        Me.PanelRisultati.Controls.Add(Me.txtPv)
        Me.PanelRisultati.Controls.Add(Me.Label19)
        Me.PanelRisultati.Controls.Add(Me.Label18)
        Me.PanelRisultati.Controls.Add(Me.Label17)
        Me.PanelRisultati.Controls.Add(Me.Label16)
        Me.PanelRisultati.Controls.Add(Me.Label12)
        Me.PanelRisultati.Controls.Add(Me.Label11)
        Me.PanelRisultati.Controls.Add(Me.Label8)
        Me.PanelRisultati.Controls.Add(Me.Label6)
        Me.PanelRisultati.Controls.Add(Me.Label5)
        Me.PanelRisultati.Controls.Add(Me.Label4)
        Me.PanelRisultati.Controls.Add(Me.Label3)
        Me.PanelRisultati.Controls.Add(Me.Label2)
        Me.PanelRisultati.Controls.Add(Me.Label1)
        Me.PanelRisultati.Controls.Add(Me.txtVelocitaMAX)
        Me.PanelRisultati.Controls.Add(Me.txtVelocitaMIN)
        Me.PanelRisultati.Controls.Add(Me.txtPotenzaTermica)
        Me.PanelRisultati.Controls.Add(Me.txtVasoEspansione)
        Me.PanelRisultati.Controls.Add(Me.txtPortataPompa)
        Me.PanelRisultati.Controls.Add(Me.txtPrevalenzaPompa)
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'lblVelocitaTubi
        '
        resources.ApplyResources(Me.lblVelocitaTubi, "lblVelocitaTubi")
        Me.lblVelocitaTubi.Name = "lblVelocitaTubi"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtPTot
        '
        Me.txtPTot.BackColor = System.Drawing.Color.White
        Me.txtPTot.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPTot, "txtPTot")
        Me.txtPTot.Name = "txtPTot"
        Me.txtPTot.ReadOnly = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtPv
        '
        Me.txtPv.BackColor = System.Drawing.Color.White
        Me.txtPv.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPv, "txtPv")
        Me.txtPv.Name = "txtPv"
        Me.txtPv.ReadOnly = True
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
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtVelocitaMAX
        '
        Me.txtVelocitaMAX.BackColor = System.Drawing.Color.White
        Me.txtVelocitaMAX.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtVelocitaMAX, "txtVelocitaMAX")
        Me.txtVelocitaMAX.Name = "txtVelocitaMAX"
        Me.txtVelocitaMAX.ReadOnly = True
        '
        'txtVelocitaMIN
        '
        Me.txtVelocitaMIN.BackColor = System.Drawing.Color.White
        Me.txtVelocitaMIN.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtVelocitaMIN, "txtVelocitaMIN")
        Me.txtVelocitaMIN.Name = "txtVelocitaMIN"
        Me.txtVelocitaMIN.ReadOnly = True
        '
        'txtPotenzaTermica
        '
        Me.txtPotenzaTermica.BackColor = System.Drawing.Color.White
        Me.txtPotenzaTermica.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPotenzaTermica, "txtPotenzaTermica")
        Me.txtPotenzaTermica.Name = "txtPotenzaTermica"
        Me.txtPotenzaTermica.ReadOnly = True
        '
        'txtVasoEspansione
        '
        Me.txtVasoEspansione.BackColor = System.Drawing.Color.White
        Me.txtVasoEspansione.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtVasoEspansione, "txtVasoEspansione")
        Me.txtVasoEspansione.Name = "txtVasoEspansione"
        Me.txtVasoEspansione.ReadOnly = True
        '
        'txtPortataPompa
        '
        Me.txtPortataPompa.BackColor = System.Drawing.Color.White
        Me.txtPortataPompa.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPortataPompa, "txtPortataPompa")
        Me.txtPortataPompa.Name = "txtPortataPompa"
        Me.txtPortataPompa.ReadOnly = True
        '
        'txtPrevalenzaPompa
        '
        Me.txtPrevalenzaPompa.BackColor = System.Drawing.Color.White
        Me.txtPrevalenzaPompa.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPrevalenzaPompa, "txtPrevalenzaPompa")
        Me.txtPrevalenzaPompa.Name = "txtPrevalenzaPompa"
        Me.txtPrevalenzaPompa.ReadOnly = True
        '
        'foglioRad
        '
        resources.ApplyResources(Me.foglioRad, "foglioRad")
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 8.25!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo4.Col = -1
        GridCellInfo4.Row = -1
        GridCellInfo4.StyleInfo.Font.Bold = False
        GridCellInfo4.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo4.StyleInfo.Font.Italic = False
        GridCellInfo4.StyleInfo.Font.Size = 8.25!
        GridCellInfo4.StyleInfo.Font.Strikeout = False
        GridCellInfo4.StyleInfo.Font.Underline = False
        GridCellInfo4.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo5.Col = -1
        GridCellInfo5.Row = -1
        GridCellInfo5.StyleInfo.Font.Bold = False
        GridCellInfo5.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo5.StyleInfo.Font.Italic = False
        GridCellInfo5.StyleInfo.Font.Size = 8.25!
        GridCellInfo5.StyleInfo.Font.Strikeout = False
        GridCellInfo5.StyleInfo.Font.Underline = False
        GridCellInfo5.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioRad.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3, GridCellInfo4, GridCellInfo5})
        Me.foglioRad.Name = "foglioRad"
        Me.foglioRad.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglioRad.SmartSizeBox = False
        '
        'PanelRadiatori
        '
        Me.PanelRadiatori.Controls.Add(Me.Label23)
        Me.PanelRadiatori.Controls.Add(Me.Label36)
        Me.PanelRadiatori.Controls.Add(Me.Label35)
        Me.PanelRadiatori.Controls.Add(Me.Label34)
        Me.PanelRadiatori.Controls.Add(Me.Label33)
        Me.PanelRadiatori.Controls.Add(Me.Label24)
        Me.PanelRadiatori.Controls.Add(Me.Label25)
        Me.PanelRadiatori.Controls.Add(Me.Label26)
        Me.PanelRadiatori.Controls.Add(Me.Label27)
        resources.ApplyResources(Me.PanelRadiatori, "PanelRadiatori")
        Me.PanelRadiatori.Name = "PanelRadiatori"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'foglioPann
        '
        resources.ApplyResources(Me.foglioPann, "foglioPann")
        GridCellInfo6.Col = -1
        GridCellInfo6.Row = -1
        GridCellInfo6.StyleInfo.Font.Bold = False
        GridCellInfo6.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo6.StyleInfo.Font.Italic = False
        GridCellInfo6.StyleInfo.Font.Size = 8.25!
        GridCellInfo6.StyleInfo.Font.Strikeout = False
        GridCellInfo6.StyleInfo.Font.Underline = False
        GridCellInfo6.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioPann.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo6})
        Me.foglioPann.Name = "foglioPann"
        Me.foglioPann.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglioPann.SmartSizeBox = False
        '
        'PanelPannelli
        '
        Me.PanelPannelli.Controls.Add(Me.Label37)
        Me.PanelPannelli.Controls.Add(Me.Label22)
        Me.PanelPannelli.Controls.Add(Me.Label21)
        Me.PanelPannelli.Controls.Add(Me.Label20)
        Me.PanelPannelli.Controls.Add(Me.Label15)
        Me.PanelPannelli.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.PanelPannelli, "PanelPannelli")
        Me.PanelPannelli.Name = "PanelPannelli"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'foglioVentil
        '
        resources.ApplyResources(Me.foglioVentil, "foglioVentil")
        GridCellInfo7.Col = -1
        GridCellInfo7.Row = -1
        GridCellInfo7.StyleInfo.Font.Bold = False
        GridCellInfo7.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo7.StyleInfo.Font.Italic = False
        GridCellInfo7.StyleInfo.Font.Size = 8.25!
        GridCellInfo7.StyleInfo.Font.Strikeout = False
        GridCellInfo7.StyleInfo.Font.Underline = False
        GridCellInfo7.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioVentil.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo7})
        Me.foglioVentil.Name = "foglioVentil"
        Me.foglioVentil.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglioVentil.SmartSizeBox = False
        '
        'PanelVentilo
        '
        Me.PanelVentilo.Controls.Add(Me.Label28)
        Me.PanelVentilo.Controls.Add(Me.Label29)
        Me.PanelVentilo.Controls.Add(Me.Label30)
        Me.PanelVentilo.Controls.Add(Me.Label31)
        Me.PanelVentilo.Controls.Add(Me.Label32)
        resources.ApplyResources(Me.PanelVentilo, "PanelVentilo")
        Me.PanelVentilo.Name = "PanelVentilo"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'foglioColl
        '
        resources.ApplyResources(Me.foglioColl, "foglioColl")
        GridCellInfo8.Col = -1
        GridCellInfo8.Row = -1
        GridCellInfo8.StyleInfo.Font.Bold = False
        GridCellInfo8.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo8.StyleInfo.Font.Italic = False
        GridCellInfo8.StyleInfo.Font.Size = 8.25!
        GridCellInfo8.StyleInfo.Font.Strikeout = False
        GridCellInfo8.StyleInfo.Font.Underline = False
        GridCellInfo8.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo9.Col = -1
        GridCellInfo9.Row = -1
        GridCellInfo9.StyleInfo.Font.Bold = False
        GridCellInfo9.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo9.StyleInfo.Font.Italic = False
        GridCellInfo9.StyleInfo.Font.Size = 8.25!
        GridCellInfo9.StyleInfo.Font.Strikeout = False
        GridCellInfo9.StyleInfo.Font.Underline = False
        GridCellInfo9.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo10.Col = -1
        GridCellInfo10.Row = -1
        GridCellInfo10.StyleInfo.Font.Bold = False
        GridCellInfo10.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo10.StyleInfo.Font.Italic = False
        GridCellInfo10.StyleInfo.Font.Size = 8.25!
        GridCellInfo10.StyleInfo.Font.Strikeout = False
        GridCellInfo10.StyleInfo.Font.Underline = False
        GridCellInfo10.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo11.Col = -1
        GridCellInfo11.Row = -1
        GridCellInfo11.StyleInfo.Font.Bold = False
        GridCellInfo11.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo11.StyleInfo.Font.Italic = False
        GridCellInfo11.StyleInfo.Font.Size = 8.25!
        GridCellInfo11.StyleInfo.Font.Strikeout = False
        GridCellInfo11.StyleInfo.Font.Underline = False
        GridCellInfo11.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo12.Col = -1
        GridCellInfo12.Row = -1
        GridCellInfo12.StyleInfo.Font.Bold = False
        GridCellInfo12.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo12.StyleInfo.Font.Italic = False
        GridCellInfo12.StyleInfo.Font.Size = 8.25!
        GridCellInfo12.StyleInfo.Font.Strikeout = False
        GridCellInfo12.StyleInfo.Font.Underline = False
        GridCellInfo12.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo13.Col = -1
        GridCellInfo13.Row = -1
        GridCellInfo13.StyleInfo.Font.Bold = False
        GridCellInfo13.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo13.StyleInfo.Font.Italic = False
        GridCellInfo13.StyleInfo.Font.Size = 8.25!
        GridCellInfo13.StyleInfo.Font.Strikeout = False
        GridCellInfo13.StyleInfo.Font.Underline = False
        GridCellInfo13.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo14.Col = -1
        GridCellInfo14.Row = -1
        GridCellInfo14.StyleInfo.Font.Bold = False
        GridCellInfo14.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo14.StyleInfo.Font.Italic = False
        GridCellInfo14.StyleInfo.Font.Size = 8.25!
        GridCellInfo14.StyleInfo.Font.Strikeout = False
        GridCellInfo14.StyleInfo.Font.Underline = False
        GridCellInfo14.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo15.Col = -1
        GridCellInfo15.Row = -1
        GridCellInfo15.StyleInfo.Font.Bold = False
        GridCellInfo15.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo15.StyleInfo.Font.Italic = False
        GridCellInfo15.StyleInfo.Font.Size = 8.25!
        GridCellInfo15.StyleInfo.Font.Strikeout = False
        GridCellInfo15.StyleInfo.Font.Underline = False
        GridCellInfo15.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo16.Col = -1
        GridCellInfo16.Row = -1
        GridCellInfo16.StyleInfo.Font.Bold = False
        GridCellInfo16.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo16.StyleInfo.Font.Italic = False
        GridCellInfo16.StyleInfo.Font.Size = 8.25!
        GridCellInfo16.StyleInfo.Font.Strikeout = False
        GridCellInfo16.StyleInfo.Font.Underline = False
        GridCellInfo16.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglioColl.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo8, GridCellInfo9, GridCellInfo10, GridCellInfo11, GridCellInfo12, GridCellInfo13, GridCellInfo14, GridCellInfo15, GridCellInfo16})
        Me.foglioColl.Name = "foglioColl"
        Me.foglioColl.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.foglioColl.SmartSizeBox = False
        '
        'PanelCollettori
        '
        Me.PanelCollettori.Controls.Add(Me.SplitContainer1)
        resources.ApplyResources(Me.PanelCollettori, "PanelCollettori")
        Me.PanelCollettori.Name = "PanelCollettori"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChartControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartControl2)
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = CType(resources.GetObject("ChartControl1.Legend.Font"), System.Drawing.Font)
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.Visible = CType(resources.GetObject("ChartControl1.Legend.Visible"), Boolean)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl1.Title.Font = CType(resources.GetObject("ChartControl1.Title.Font"), System.Drawing.Font)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'ChartControl2
        '
        Me.ChartControl2.AddRandomSeries = False
        Me.ChartControl2.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl2.ChartArea.CursorReDraw = False
        resources.ApplyResources(Me.ChartControl2, "ChartControl2")
        Me.ChartControl2.IsWindowLess = False
        Me.ChartControl2.Legend.Font = CType(resources.GetObject("ChartControl2.Legend.Font"), System.Drawing.Font)
        Me.ChartControl2.Legend.Location = CType(resources.GetObject("ChartControl2.Legend.Location"), System.Drawing.Point)
        Me.ChartControl2.Legend.Visible = CType(resources.GetObject("ChartControl2.Legend.Visible"), Boolean)
        Me.ChartControl2.Localize = Nothing
        Me.ChartControl2.Name = "ChartControl2"
        Me.ChartControl2.PrimaryXAxis.ForeColor = System.Drawing.Color.Black
        Me.ChartControl2.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl2.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl2.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl2.PrimaryXAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl2.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl2.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl2.PrimaryYAxis.Margin = True
        Me.ChartControl2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl2.Title.Font = CType(resources.GetObject("ChartControl2.Title.Font"), System.Drawing.Font)
        Me.ChartControl2.Title.Name = "Default"
        Me.ChartControl2.Titles.Add(Me.ChartControl2.Title)
        Me.ChartControl2.VisualTheme = ""
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.ExpandWidth = 10
        Me.AdvTree1.HScrollBarVisible = False
        Me.AdvTree1.Indent = 5
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1, Me.Node2, Me.Node3, Me.Node4, Me.Node5})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeSpacing = 5
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        Me.ColumnHeader1.Width.AutoSize = True
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = chRiga
        '
        'Node1
        '
        Me.Node1.Cells.Add(Me.Cell1)
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
        '
        'Cell1
        '
        Me.Cell1.Name = "Cell1"
        Me.Cell1.StyleMouseOver = Nothing
        '
        'Node2
        '
        Me.Node2.Cells.Add(Me.Cell2)
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        resources.ApplyResources(Me.Node2, "Node2")
        '
        'Cell2
        '
        Me.Cell2.Name = "Cell2"
        Me.Cell2.StyleMouseOver = Nothing
        '
        'Node3
        '
        Me.Node3.Cells.Add(Me.Cell3)
        Me.Node3.Expanded = True
        Me.Node3.Name = "Node3"
        resources.ApplyResources(Me.Node3, "Node3")
        '
        'Cell3
        '
        Me.Cell3.Name = "Cell3"
        Me.Cell3.StyleMouseOver = Nothing
        '
        'Node4
        '
        Me.Node4.Cells.Add(Me.Cell4)
        Me.Node4.Expanded = True
        Me.Node4.Name = "Node4"
        resources.ApplyResources(Me.Node4, "Node4")
        '
        'Cell4
        '
        Me.Cell4.Name = "Cell4"
        Me.Cell4.StyleMouseOver = Nothing
        '
        'Node5
        '
        Me.Node5.Cells.Add(Me.Cell5)
        Me.Node5.Expanded = True
        Me.Node5.Name = "Node5"
        resources.ApplyResources(Me.Node5, "Node5")
        '
        'Cell5
        '
        Me.Cell5.Name = "Cell5"
        Me.Cell5.StyleMouseOver = Nothing
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelRAD
        '
        Me.PanelRAD.Controls.Add(Me.foglioRad)
        Me.PanelRAD.Controls.Add(Me.PanelRadiatori)
        Me.PanelRAD.Controls.Add(Me.PanelRadiatori_Comandi)
        resources.ApplyResources(Me.PanelRAD, "PanelRAD")
        Me.PanelRAD.Name = "PanelRAD"
        '
        'PanelRadiatori_Comandi
        '
        Me.PanelRadiatori_Comandi.Controls.Add(Me.btnRadiatori_Assegna)
        Me.PanelRadiatori_Comandi.Controls.Add(Me.btnRadiatori_Modifica)
        resources.ApplyResources(Me.PanelRadiatori_Comandi, "PanelRadiatori_Comandi")
        Me.PanelRadiatori_Comandi.Name = "PanelRadiatori_Comandi"
        '
        'btnRadiatori_Assegna
        '
        Me.btnRadiatori_Assegna.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRadiatori_Assegna.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRadiatori_Assegna.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnRadiatori_Assegna, "btnRadiatori_Assegna")
        Me.btnRadiatori_Assegna.Name = "btnRadiatori_Assegna"
        Me.btnRadiatori_Assegna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnRadiatori_Assegna.Symbol = "57408"
        Me.btnRadiatori_Assegna.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnRadiatori_Modifica
        '
        Me.btnRadiatori_Modifica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRadiatori_Modifica.AutoCheckOnClick = True
        Me.btnRadiatori_Modifica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRadiatori_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnRadiatori_Modifica, "btnRadiatori_Modifica")
        Me.btnRadiatori_Modifica.Name = "btnRadiatori_Modifica"
        Me.btnRadiatori_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnRadiatori_Modifica.Symbol = "57680"
        Me.btnRadiatori_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'PanelPAN
        '
        Me.PanelPAN.Controls.Add(Me.foglioPann)
        Me.PanelPAN.Controls.Add(Me.PanelPannelli)
        resources.ApplyResources(Me.PanelPAN, "PanelPAN")
        Me.PanelPAN.Name = "PanelPAN"
        '
        'PanelVENT
        '
        Me.PanelVENT.Controls.Add(Me.foglioVentil)
        Me.PanelVENT.Controls.Add(Me.PanelVentilo)
        resources.ApplyResources(Me.PanelVENT, "PanelVENT")
        Me.PanelVENT.Name = "PanelVENT"
        '
        'PanelBIL
        '
        Me.PanelBIL.Controls.Add(Me.foglioColl)
        Me.PanelBIL.Controls.Add(Me.PanelCollettori)
        resources.ApplyResources(Me.PanelBIL, "PanelBIL")
        Me.PanelBIL.Name = "PanelBIL"
        '
        'ctrRisultati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelRAD)
        Me.Controls.Add(Me.PanelBIL)
        Me.Controls.Add(Me.PanelVENT)
        Me.Controls.Add(Me.PanelPAN)
        Me.Controls.Add(Me.AdvTree1)
        Me.Name = "ctrRisultati"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelRisultati.PerformLayout()
        CType(Me.foglioRad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRadiatori.ResumeLayout(False)
        Me.PanelRadiatori.PerformLayout()
        CType(Me.foglioPann, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPannelli.ResumeLayout(False)
        Me.PanelPannelli.PerformLayout()
        CType(Me.foglioVentil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVentilo.ResumeLayout(False)
        Me.PanelVentilo.PerformLayout()
        CType(Me.foglioColl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCollettori.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRAD.ResumeLayout(False)
        Me.PanelRadiatori_Comandi.ResumeLayout(False)
        Me.PanelPAN.ResumeLayout(False)
        Me.PanelVENT.ResumeLayout(False)
        Me.PanelBIL.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblVelocitaTubi As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPTot As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPv As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVelocitaMAX As System.Windows.Forms.TextBox
    Friend WithEvents txtVelocitaMIN As System.Windows.Forms.TextBox
    Friend WithEvents txtPotenzaTermica As System.Windows.Forms.TextBox
    Friend WithEvents txtVasoEspansione As System.Windows.Forms.TextBox
    Friend WithEvents txtPortataPompa As System.Windows.Forms.TextBox
    Friend WithEvents txtPrevalenzaPompa As System.Windows.Forms.TextBox
    Friend WithEvents PanelRadiatori As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PanelPannelli As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelVentilo As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
End Class
End Namespace
