<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFAQnew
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelFAQfisse = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelTERMOLOG = New System.Windows.Forms.TableLayoutPanel()
        Me.CtrFAQNew1 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew20 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew2 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew19 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew10 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew18 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew3 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew17 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew4 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew16 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew9 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew15 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew5 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew14 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew6 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew13 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew8 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew12 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew7 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew11 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.TableLayoutPanelTUTORIAL = New System.Windows.Forms.TableLayoutPanel()
        Me.CtrFAQNew60 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew59 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew58 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew57 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew56 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew55 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew54 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew53 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew52 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew51 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew50 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew49 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew48 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew47 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew46 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew45 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew44 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew43 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew42 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew41 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.TableLayoutPanelNORMATIVA = New System.Windows.Forms.TableLayoutPanel()
        Me.CtrFAQNew21 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew22 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew23 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew24 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew25 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew26 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew27 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew28 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew29 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew30 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew31 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew32 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew33 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew34 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew35 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew36 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew37 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew38 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew39 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.CtrFAQNew40 = New TERMOLOG.Strumenti.ctrFAQNew()
        Me.PanelTopTitolo = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.LinkLabelVideo = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTutorial = New System.Windows.Forms.LinkLabel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LinkLabelNormativa = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTERMOLOG = New System.Windows.Forms.LinkLabel()
        Me.btnAggiorna = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        Me.PanelFAQfisse.SuspendLayout()
        Me.TableLayoutPanelTERMOLOG.SuspendLayout()
        Me.TableLayoutPanelTUTORIAL.SuspendLayout()
        Me.TableLayoutPanelNORMATIVA.SuspendLayout()
        Me.PanelTopTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(827, 3)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(142, 19)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Vai alle FAQ di Fabrikam"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Vai alla pagina delle domande frequenti nel sito di Fabrikam")
        '
        'PanelFAQfisse
        '
        Me.PanelFAQfisse.Controls.Add(Me.TableLayoutPanelTERMOLOG)
        Me.PanelFAQfisse.Controls.Add(Me.TableLayoutPanelTUTORIAL)
        Me.PanelFAQfisse.Controls.Add(Me.TableLayoutPanelNORMATIVA)
        Me.PanelFAQfisse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFAQfisse.Location = New System.Drawing.Point(0, 64)
        Me.PanelFAQfisse.Name = "PanelFAQfisse"
        Me.PanelFAQfisse.Size = New System.Drawing.Size(984, 474)
        Me.PanelFAQfisse.TabIndex = 2
        '
        'TableLayoutPanelTERMOLOG
        '
        Me.TableLayoutPanelTERMOLOG.ColumnCount = 2
        Me.TableLayoutPanelTERMOLOG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTERMOLOG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew1, 0, 0)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew20, 1, 9)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew2, 0, 1)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew19, 1, 8)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew10, 0, 9)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew18, 1, 7)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew3, 0, 2)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew17, 1, 6)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew4, 0, 3)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew16, 1, 5)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew9, 0, 8)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew15, 1, 4)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew5, 0, 4)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew14, 1, 3)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew6, 0, 5)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew13, 1, 2)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew8, 0, 7)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew12, 1, 1)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew7, 0, 6)
        Me.TableLayoutPanelTERMOLOG.Controls.Add(Me.CtrFAQNew11, 1, 0)
        Me.TableLayoutPanelTERMOLOG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTERMOLOG.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelTERMOLOG.Name = "TableLayoutPanelTERMOLOG"
        Me.TableLayoutPanelTERMOLOG.RowCount = 11
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelTERMOLOG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTERMOLOG.Size = New System.Drawing.Size(984, 474)
        Me.TableLayoutPanelTERMOLOG.TabIndex = 1
        '
        'CtrFAQNew1
        '
        Me.CtrFAQNew1.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew1.Location = New System.Drawing.Point(3, 3)
        Me.CtrFAQNew1.Name = "CtrFAQNew1"
        Me.CtrFAQNew1.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew1.TabIndex = 0
        Me.CtrFAQNew1.Visible = False
        '
        'CtrFAQNew20
        '
        Me.CtrFAQNew20.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew20.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew20.Location = New System.Drawing.Point(495, 417)
        Me.CtrFAQNew20.Name = "CtrFAQNew20"
        Me.CtrFAQNew20.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew20.TabIndex = 0
        Me.CtrFAQNew20.Visible = False
        '
        'CtrFAQNew2
        '
        Me.CtrFAQNew2.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew2.Location = New System.Drawing.Point(3, 49)
        Me.CtrFAQNew2.Name = "CtrFAQNew2"
        Me.CtrFAQNew2.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew2.TabIndex = 0
        Me.CtrFAQNew2.Visible = False
        '
        'CtrFAQNew19
        '
        Me.CtrFAQNew19.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew19.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew19.Location = New System.Drawing.Point(495, 371)
        Me.CtrFAQNew19.Name = "CtrFAQNew19"
        Me.CtrFAQNew19.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew19.TabIndex = 0
        Me.CtrFAQNew19.Visible = False
        '
        'CtrFAQNew10
        '
        Me.CtrFAQNew10.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew10.Location = New System.Drawing.Point(3, 417)
        Me.CtrFAQNew10.Name = "CtrFAQNew10"
        Me.CtrFAQNew10.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew10.TabIndex = 0
        Me.CtrFAQNew10.Visible = False
        '
        'CtrFAQNew18
        '
        Me.CtrFAQNew18.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew18.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew18.Location = New System.Drawing.Point(495, 325)
        Me.CtrFAQNew18.Name = "CtrFAQNew18"
        Me.CtrFAQNew18.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew18.TabIndex = 0
        Me.CtrFAQNew18.Visible = False
        '
        'CtrFAQNew3
        '
        Me.CtrFAQNew3.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew3.Location = New System.Drawing.Point(3, 95)
        Me.CtrFAQNew3.Name = "CtrFAQNew3"
        Me.CtrFAQNew3.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew3.TabIndex = 0
        Me.CtrFAQNew3.Visible = False
        '
        'CtrFAQNew17
        '
        Me.CtrFAQNew17.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew17.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew17.Location = New System.Drawing.Point(495, 279)
        Me.CtrFAQNew17.Name = "CtrFAQNew17"
        Me.CtrFAQNew17.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew17.TabIndex = 0
        Me.CtrFAQNew17.Visible = False
        '
        'CtrFAQNew4
        '
        Me.CtrFAQNew4.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew4.Location = New System.Drawing.Point(3, 141)
        Me.CtrFAQNew4.Name = "CtrFAQNew4"
        Me.CtrFAQNew4.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew4.TabIndex = 0
        Me.CtrFAQNew4.Visible = False
        '
        'CtrFAQNew16
        '
        Me.CtrFAQNew16.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew16.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew16.Location = New System.Drawing.Point(495, 233)
        Me.CtrFAQNew16.Name = "CtrFAQNew16"
        Me.CtrFAQNew16.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew16.TabIndex = 0
        Me.CtrFAQNew16.Visible = False
        '
        'CtrFAQNew9
        '
        Me.CtrFAQNew9.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew9.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew9.Location = New System.Drawing.Point(3, 371)
        Me.CtrFAQNew9.Name = "CtrFAQNew9"
        Me.CtrFAQNew9.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew9.TabIndex = 0
        Me.CtrFAQNew9.Visible = False
        '
        'CtrFAQNew15
        '
        Me.CtrFAQNew15.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew15.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew15.Location = New System.Drawing.Point(495, 187)
        Me.CtrFAQNew15.Name = "CtrFAQNew15"
        Me.CtrFAQNew15.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew15.TabIndex = 0
        Me.CtrFAQNew15.Visible = False
        '
        'CtrFAQNew5
        '
        Me.CtrFAQNew5.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew5.Location = New System.Drawing.Point(3, 187)
        Me.CtrFAQNew5.Name = "CtrFAQNew5"
        Me.CtrFAQNew5.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew5.TabIndex = 0
        Me.CtrFAQNew5.Visible = False
        '
        'CtrFAQNew14
        '
        Me.CtrFAQNew14.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew14.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew14.Location = New System.Drawing.Point(495, 141)
        Me.CtrFAQNew14.Name = "CtrFAQNew14"
        Me.CtrFAQNew14.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew14.TabIndex = 0
        Me.CtrFAQNew14.Visible = False
        '
        'CtrFAQNew6
        '
        Me.CtrFAQNew6.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew6.Location = New System.Drawing.Point(3, 233)
        Me.CtrFAQNew6.Name = "CtrFAQNew6"
        Me.CtrFAQNew6.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew6.TabIndex = 0
        Me.CtrFAQNew6.Visible = False
        '
        'CtrFAQNew13
        '
        Me.CtrFAQNew13.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew13.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew13.Location = New System.Drawing.Point(495, 95)
        Me.CtrFAQNew13.Name = "CtrFAQNew13"
        Me.CtrFAQNew13.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew13.TabIndex = 0
        Me.CtrFAQNew13.Visible = False
        '
        'CtrFAQNew8
        '
        Me.CtrFAQNew8.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew8.Location = New System.Drawing.Point(3, 325)
        Me.CtrFAQNew8.Name = "CtrFAQNew8"
        Me.CtrFAQNew8.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew8.TabIndex = 0
        Me.CtrFAQNew8.Visible = False
        '
        'CtrFAQNew12
        '
        Me.CtrFAQNew12.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew12.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew12.Location = New System.Drawing.Point(495, 49)
        Me.CtrFAQNew12.Name = "CtrFAQNew12"
        Me.CtrFAQNew12.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew12.TabIndex = 0
        Me.CtrFAQNew12.Visible = False
        '
        'CtrFAQNew7
        '
        Me.CtrFAQNew7.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew7.Location = New System.Drawing.Point(3, 279)
        Me.CtrFAQNew7.Name = "CtrFAQNew7"
        Me.CtrFAQNew7.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew7.TabIndex = 0
        Me.CtrFAQNew7.Visible = False
        '
        'CtrFAQNew11
        '
        Me.CtrFAQNew11.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew11.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew11.Location = New System.Drawing.Point(495, 3)
        Me.CtrFAQNew11.Name = "CtrFAQNew11"
        Me.CtrFAQNew11.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew11.TabIndex = 0
        Me.CtrFAQNew11.Visible = False
        '
        'TableLayoutPanelTUTORIAL
        '
        Me.TableLayoutPanelTUTORIAL.ColumnCount = 2
        Me.TableLayoutPanelTUTORIAL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTUTORIAL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew60, 1, 9)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew59, 1, 8)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew58, 1, 7)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew57, 1, 6)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew56, 1, 5)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew55, 1, 4)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew54, 1, 3)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew53, 1, 2)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew52, 1, 1)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew51, 1, 0)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew50, 0, 9)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew49, 0, 8)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew48, 0, 7)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew47, 0, 6)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew46, 0, 5)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew45, 0, 4)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew44, 0, 3)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew43, 0, 2)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew42, 0, 1)
        Me.TableLayoutPanelTUTORIAL.Controls.Add(Me.CtrFAQNew41, 0, 0)
        Me.TableLayoutPanelTUTORIAL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTUTORIAL.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelTUTORIAL.Name = "TableLayoutPanelTUTORIAL"
        Me.TableLayoutPanelTUTORIAL.RowCount = 10
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTUTORIAL.Size = New System.Drawing.Size(984, 474)
        Me.TableLayoutPanelTUTORIAL.TabIndex = 3
        Me.TableLayoutPanelTUTORIAL.Visible = False
        '
        'CtrFAQNew60
        '
        Me.CtrFAQNew60.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew60.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew60.Location = New System.Drawing.Point(495, 426)
        Me.CtrFAQNew60.Name = "CtrFAQNew60"
        Me.CtrFAQNew60.Size = New System.Drawing.Size(486, 45)
        Me.CtrFAQNew60.TabIndex = 21
        Me.CtrFAQNew60.Visible = False
        '
        'CtrFAQNew59
        '
        Me.CtrFAQNew59.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew59.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew59.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew59.Location = New System.Drawing.Point(495, 379)
        Me.CtrFAQNew59.Name = "CtrFAQNew59"
        Me.CtrFAQNew59.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew59.TabIndex = 20
        Me.CtrFAQNew59.Visible = False
        '
        'CtrFAQNew58
        '
        Me.CtrFAQNew58.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew58.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew58.Location = New System.Drawing.Point(495, 332)
        Me.CtrFAQNew58.Name = "CtrFAQNew58"
        Me.CtrFAQNew58.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew58.TabIndex = 19
        Me.CtrFAQNew58.Visible = False
        '
        'CtrFAQNew57
        '
        Me.CtrFAQNew57.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew57.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew57.Location = New System.Drawing.Point(495, 285)
        Me.CtrFAQNew57.Name = "CtrFAQNew57"
        Me.CtrFAQNew57.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew57.TabIndex = 18
        Me.CtrFAQNew57.Visible = False
        '
        'CtrFAQNew56
        '
        Me.CtrFAQNew56.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew56.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew56.Location = New System.Drawing.Point(495, 238)
        Me.CtrFAQNew56.Name = "CtrFAQNew56"
        Me.CtrFAQNew56.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew56.TabIndex = 17
        Me.CtrFAQNew56.Visible = False
        '
        'CtrFAQNew55
        '
        Me.CtrFAQNew55.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew55.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew55.Location = New System.Drawing.Point(495, 191)
        Me.CtrFAQNew55.Name = "CtrFAQNew55"
        Me.CtrFAQNew55.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew55.TabIndex = 16
        Me.CtrFAQNew55.Visible = False
        '
        'CtrFAQNew54
        '
        Me.CtrFAQNew54.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew54.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew54.Location = New System.Drawing.Point(495, 144)
        Me.CtrFAQNew54.Name = "CtrFAQNew54"
        Me.CtrFAQNew54.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew54.TabIndex = 15
        Me.CtrFAQNew54.Visible = False
        '
        'CtrFAQNew53
        '
        Me.CtrFAQNew53.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew53.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew53.Location = New System.Drawing.Point(495, 97)
        Me.CtrFAQNew53.Name = "CtrFAQNew53"
        Me.CtrFAQNew53.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew53.TabIndex = 14
        Me.CtrFAQNew53.Visible = False
        '
        'CtrFAQNew52
        '
        Me.CtrFAQNew52.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew52.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew52.Location = New System.Drawing.Point(495, 50)
        Me.CtrFAQNew52.Name = "CtrFAQNew52"
        Me.CtrFAQNew52.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew52.TabIndex = 13
        Me.CtrFAQNew52.Visible = False
        '
        'CtrFAQNew51
        '
        Me.CtrFAQNew51.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew51.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew51.Location = New System.Drawing.Point(495, 3)
        Me.CtrFAQNew51.Name = "CtrFAQNew51"
        Me.CtrFAQNew51.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew51.TabIndex = 12
        Me.CtrFAQNew51.Visible = False
        '
        'CtrFAQNew50
        '
        Me.CtrFAQNew50.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew50.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew50.Location = New System.Drawing.Point(3, 426)
        Me.CtrFAQNew50.Name = "CtrFAQNew50"
        Me.CtrFAQNew50.Size = New System.Drawing.Size(486, 45)
        Me.CtrFAQNew50.TabIndex = 11
        Me.CtrFAQNew50.Visible = False
        '
        'CtrFAQNew49
        '
        Me.CtrFAQNew49.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew49.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew49.Location = New System.Drawing.Point(3, 379)
        Me.CtrFAQNew49.Name = "CtrFAQNew49"
        Me.CtrFAQNew49.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew49.TabIndex = 10
        Me.CtrFAQNew49.Visible = False
        '
        'CtrFAQNew48
        '
        Me.CtrFAQNew48.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew48.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew48.Location = New System.Drawing.Point(3, 332)
        Me.CtrFAQNew48.Name = "CtrFAQNew48"
        Me.CtrFAQNew48.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew48.TabIndex = 9
        Me.CtrFAQNew48.Visible = False
        '
        'CtrFAQNew47
        '
        Me.CtrFAQNew47.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew47.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew47.Location = New System.Drawing.Point(3, 285)
        Me.CtrFAQNew47.Name = "CtrFAQNew47"
        Me.CtrFAQNew47.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew47.TabIndex = 8
        Me.CtrFAQNew47.Visible = False
        '
        'CtrFAQNew46
        '
        Me.CtrFAQNew46.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew46.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew46.Location = New System.Drawing.Point(3, 238)
        Me.CtrFAQNew46.Name = "CtrFAQNew46"
        Me.CtrFAQNew46.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew46.TabIndex = 7
        Me.CtrFAQNew46.Visible = False
        '
        'CtrFAQNew45
        '
        Me.CtrFAQNew45.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew45.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew45.Location = New System.Drawing.Point(3, 191)
        Me.CtrFAQNew45.Name = "CtrFAQNew45"
        Me.CtrFAQNew45.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew45.TabIndex = 6
        Me.CtrFAQNew45.Visible = False
        '
        'CtrFAQNew44
        '
        Me.CtrFAQNew44.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew44.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew44.Location = New System.Drawing.Point(3, 144)
        Me.CtrFAQNew44.Name = "CtrFAQNew44"
        Me.CtrFAQNew44.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew44.TabIndex = 5
        Me.CtrFAQNew44.Visible = False
        '
        'CtrFAQNew43
        '
        Me.CtrFAQNew43.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew43.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew43.Location = New System.Drawing.Point(3, 97)
        Me.CtrFAQNew43.Name = "CtrFAQNew43"
        Me.CtrFAQNew43.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew43.TabIndex = 4
        Me.CtrFAQNew43.Visible = False
        '
        'CtrFAQNew42
        '
        Me.CtrFAQNew42.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew42.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew42.Location = New System.Drawing.Point(3, 50)
        Me.CtrFAQNew42.Name = "CtrFAQNew42"
        Me.CtrFAQNew42.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew42.TabIndex = 3
        Me.CtrFAQNew42.Visible = False
        '
        'CtrFAQNew41
        '
        Me.CtrFAQNew41.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew41.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew41.Location = New System.Drawing.Point(3, 3)
        Me.CtrFAQNew41.Name = "CtrFAQNew41"
        Me.CtrFAQNew41.Size = New System.Drawing.Size(486, 41)
        Me.CtrFAQNew41.TabIndex = 1
        Me.CtrFAQNew41.Visible = False
        '
        'TableLayoutPanelNORMATIVA
        '
        Me.TableLayoutPanelNORMATIVA.ColumnCount = 2
        Me.TableLayoutPanelNORMATIVA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelNORMATIVA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew21, 0, 0)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew22, 0, 1)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew23, 0, 2)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew24, 0, 3)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew25, 0, 4)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew26, 0, 5)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew27, 0, 6)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew28, 0, 7)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew29, 0, 8)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew30, 0, 9)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew31, 1, 0)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew32, 1, 1)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew33, 1, 2)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew34, 1, 3)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew35, 1, 4)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew36, 1, 5)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew37, 1, 6)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew38, 1, 7)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew39, 1, 8)
        Me.TableLayoutPanelNORMATIVA.Controls.Add(Me.CtrFAQNew40, 1, 9)
        Me.TableLayoutPanelNORMATIVA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelNORMATIVA.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelNORMATIVA.Name = "TableLayoutPanelNORMATIVA"
        Me.TableLayoutPanelNORMATIVA.RowCount = 11
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelNORMATIVA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelNORMATIVA.Size = New System.Drawing.Size(984, 474)
        Me.TableLayoutPanelNORMATIVA.TabIndex = 2
        Me.TableLayoutPanelNORMATIVA.Visible = False
        '
        'CtrFAQNew21
        '
        Me.CtrFAQNew21.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew21.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew21.Location = New System.Drawing.Point(3, 3)
        Me.CtrFAQNew21.Name = "CtrFAQNew21"
        Me.CtrFAQNew21.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew21.TabIndex = 0
        Me.CtrFAQNew21.Visible = False
        '
        'CtrFAQNew22
        '
        Me.CtrFAQNew22.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew22.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew22.Location = New System.Drawing.Point(3, 49)
        Me.CtrFAQNew22.Name = "CtrFAQNew22"
        Me.CtrFAQNew22.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew22.TabIndex = 0
        Me.CtrFAQNew22.Visible = False
        '
        'CtrFAQNew23
        '
        Me.CtrFAQNew23.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew23.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew23.Location = New System.Drawing.Point(3, 95)
        Me.CtrFAQNew23.Name = "CtrFAQNew23"
        Me.CtrFAQNew23.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew23.TabIndex = 0
        Me.CtrFAQNew23.Visible = False
        '
        'CtrFAQNew24
        '
        Me.CtrFAQNew24.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew24.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew24.Location = New System.Drawing.Point(3, 141)
        Me.CtrFAQNew24.Name = "CtrFAQNew24"
        Me.CtrFAQNew24.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew24.TabIndex = 0
        Me.CtrFAQNew24.Visible = False
        '
        'CtrFAQNew25
        '
        Me.CtrFAQNew25.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew25.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew25.Location = New System.Drawing.Point(3, 187)
        Me.CtrFAQNew25.Name = "CtrFAQNew25"
        Me.CtrFAQNew25.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew25.TabIndex = 0
        Me.CtrFAQNew25.Visible = False
        '
        'CtrFAQNew26
        '
        Me.CtrFAQNew26.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew26.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew26.Location = New System.Drawing.Point(3, 233)
        Me.CtrFAQNew26.Name = "CtrFAQNew26"
        Me.CtrFAQNew26.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew26.TabIndex = 0
        Me.CtrFAQNew26.Visible = False
        '
        'CtrFAQNew27
        '
        Me.CtrFAQNew27.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew27.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew27.Location = New System.Drawing.Point(3, 279)
        Me.CtrFAQNew27.Name = "CtrFAQNew27"
        Me.CtrFAQNew27.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew27.TabIndex = 0
        Me.CtrFAQNew27.Visible = False
        '
        'CtrFAQNew28
        '
        Me.CtrFAQNew28.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew28.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew28.Location = New System.Drawing.Point(3, 325)
        Me.CtrFAQNew28.Name = "CtrFAQNew28"
        Me.CtrFAQNew28.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew28.TabIndex = 0
        Me.CtrFAQNew28.Visible = False
        '
        'CtrFAQNew29
        '
        Me.CtrFAQNew29.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew29.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew29.Location = New System.Drawing.Point(3, 371)
        Me.CtrFAQNew29.Name = "CtrFAQNew29"
        Me.CtrFAQNew29.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew29.TabIndex = 0
        Me.CtrFAQNew29.Visible = False
        '
        'CtrFAQNew30
        '
        Me.CtrFAQNew30.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew30.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew30.Location = New System.Drawing.Point(3, 417)
        Me.CtrFAQNew30.Name = "CtrFAQNew30"
        Me.CtrFAQNew30.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew30.TabIndex = 0
        Me.CtrFAQNew30.Visible = False
        '
        'CtrFAQNew31
        '
        Me.CtrFAQNew31.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew31.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew31.Location = New System.Drawing.Point(495, 3)
        Me.CtrFAQNew31.Name = "CtrFAQNew31"
        Me.CtrFAQNew31.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew31.TabIndex = 0
        Me.CtrFAQNew31.Visible = False
        '
        'CtrFAQNew32
        '
        Me.CtrFAQNew32.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew32.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew32.Location = New System.Drawing.Point(495, 49)
        Me.CtrFAQNew32.Name = "CtrFAQNew32"
        Me.CtrFAQNew32.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew32.TabIndex = 0
        Me.CtrFAQNew32.Visible = False
        '
        'CtrFAQNew33
        '
        Me.CtrFAQNew33.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew33.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew33.Location = New System.Drawing.Point(495, 95)
        Me.CtrFAQNew33.Name = "CtrFAQNew33"
        Me.CtrFAQNew33.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew33.TabIndex = 0
        Me.CtrFAQNew33.Visible = False
        '
        'CtrFAQNew34
        '
        Me.CtrFAQNew34.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew34.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew34.Location = New System.Drawing.Point(495, 141)
        Me.CtrFAQNew34.Name = "CtrFAQNew34"
        Me.CtrFAQNew34.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew34.TabIndex = 0
        Me.CtrFAQNew34.Visible = False
        '
        'CtrFAQNew35
        '
        Me.CtrFAQNew35.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew35.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew35.Location = New System.Drawing.Point(495, 187)
        Me.CtrFAQNew35.Name = "CtrFAQNew35"
        Me.CtrFAQNew35.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew35.TabIndex = 0
        Me.CtrFAQNew35.Visible = False
        '
        'CtrFAQNew36
        '
        Me.CtrFAQNew36.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew36.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew36.Location = New System.Drawing.Point(495, 233)
        Me.CtrFAQNew36.Name = "CtrFAQNew36"
        Me.CtrFAQNew36.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew36.TabIndex = 0
        Me.CtrFAQNew36.Visible = False
        '
        'CtrFAQNew37
        '
        Me.CtrFAQNew37.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew37.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew37.Location = New System.Drawing.Point(495, 279)
        Me.CtrFAQNew37.Name = "CtrFAQNew37"
        Me.CtrFAQNew37.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew37.TabIndex = 0
        Me.CtrFAQNew37.Visible = False
        '
        'CtrFAQNew38
        '
        Me.CtrFAQNew38.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew38.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew38.Location = New System.Drawing.Point(495, 325)
        Me.CtrFAQNew38.Name = "CtrFAQNew38"
        Me.CtrFAQNew38.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew38.TabIndex = 0
        Me.CtrFAQNew38.Visible = False
        '
        'CtrFAQNew39
        '
        Me.CtrFAQNew39.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew39.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew39.Location = New System.Drawing.Point(495, 371)
        Me.CtrFAQNew39.Name = "CtrFAQNew39"
        Me.CtrFAQNew39.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew39.TabIndex = 0
        Me.CtrFAQNew39.Visible = False
        '
        'CtrFAQNew40
        '
        Me.CtrFAQNew40.BackColor = System.Drawing.Color.White
        Me.CtrFAQNew40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFAQNew40.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrFAQNew40.Location = New System.Drawing.Point(495, 417)
        Me.CtrFAQNew40.Name = "CtrFAQNew40"
        Me.CtrFAQNew40.Size = New System.Drawing.Size(486, 40)
        Me.CtrFAQNew40.TabIndex = 0
        Me.CtrFAQNew40.Visible = False
        '
        'PanelTopTitolo
        '
        Me.PanelTopTitolo.AutoSize = True
        Me.PanelTopTitolo.Controls.Add(Me.LinkLabel1)
        Me.PanelTopTitolo.Controls.Add(Me.SymbolBox1)
        Me.PanelTopTitolo.Controls.Add(Me.LinkLabelVideo)
        Me.PanelTopTitolo.Controls.Add(Me.LinkLabelTutorial)
        Me.PanelTopTitolo.Controls.Add(Me.Line1)
        Me.PanelTopTitolo.Controls.Add(Me.LinkLabelNormativa)
        Me.PanelTopTitolo.Controls.Add(Me.LinkLabelTERMOLOG)
        Me.PanelTopTitolo.Controls.Add(Me.btnAggiorna)
        Me.PanelTopTitolo.Controls.Add(Me.LabelX1)
        Me.PanelTopTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopTitolo.Name = "PanelTopTitolo"
        Me.PanelTopTitolo.Size = New System.Drawing.Size(984, 56)
        Me.PanelTopTitolo.TabIndex = 1
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.Location = New System.Drawing.Point(753, 30)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(23, 23)
        Me.SymbolBox1.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61764)
        Me.SymbolBox1.TabIndex = 7
        Me.SymbolBox1.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, "Visualizza su YouTube i video indispensabili per conoscere e usare TERMOLOG al me" &
        "glio")
        '
        'LinkLabelVideo
        '
        Me.LinkLabelVideo.AutoSize = True
        Me.LinkLabelVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelVideo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelVideo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelVideo.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelVideo.Location = New System.Drawing.Point(782, 31)
        Me.LinkLabelVideo.Name = "LinkLabelVideo"
        Me.LinkLabelVideo.Size = New System.Drawing.Size(187, 21)
        Me.LinkLabelVideo.TabIndex = 6
        Me.LinkLabelVideo.TabStop = True
        Me.LinkLabelVideo.Text = "VIDEO INDISPENSABILI"
        Me.ToolTip1.SetToolTip(Me.LinkLabelVideo, "Visualizza su YouTube i video indispensabili per conoscere e usare TERMOLOG al me" &
        "glio")
        '
        'LinkLabelTutorial
        '
        Me.LinkLabelTutorial.AutoSize = True
        Me.LinkLabelTutorial.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelTutorial.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTutorial.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabelTutorial.Location = New System.Drawing.Point(58, 28)
        Me.LinkLabelTutorial.Name = "LinkLabelTutorial"
        Me.LinkLabelTutorial.Size = New System.Drawing.Size(85, 21)
        Me.LinkLabelTutorial.TabIndex = 5
        Me.LinkLabelTutorial.TabStop = True
        Me.LinkLabelTutorial.Text = "TUTORIAL"
        Me.ToolTip1.SetToolTip(Me.LinkLabelTutorial, "Visualizza i TUTORIAL")
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(12, 47)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(40, 6)
        Me.Line1.TabIndex = 4
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 3
        '
        'LinkLabelNormativa
        '
        Me.LinkLabelNormativa.AutoSize = True
        Me.LinkLabelNormativa.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelNormativa.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelNormativa.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabelNormativa.Location = New System.Drawing.Point(149, 28)
        Me.LinkLabelNormativa.Name = "LinkLabelNormativa"
        Me.LinkLabelNormativa.Size = New System.Drawing.Size(105, 21)
        Me.LinkLabelNormativa.TabIndex = 3
        Me.LinkLabelNormativa.TabStop = True
        Me.LinkLabelNormativa.Text = "NORMATIVA"
        Me.ToolTip1.SetToolTip(Me.LinkLabelNormativa, "Visualizza l'aiuto NORMATIVO")
        '
        'LinkLabelTERMOLOG
        '
        Me.LinkLabelTERMOLOG.AutoSize = True
        Me.LinkLabelTERMOLOG.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelTERMOLOG.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTERMOLOG.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTERMOLOG.Location = New System.Drawing.Point(12, 28)
        Me.LinkLabelTERMOLOG.Name = "LinkLabelTERMOLOG"
        Me.LinkLabelTERMOLOG.Size = New System.Drawing.Size(40, 21)
        Me.LinkLabelTERMOLOG.TabIndex = 3
        Me.LinkLabelTERMOLOG.TabStop = True
        Me.LinkLabelTERMOLOG.Text = "FAQ"
        Me.ToolTip1.SetToolTip(Me.LinkLabelTERMOLOG, "Visualizza l'aiuto di TERMOLOG")
        '
        'btnAggiorna
        '
        Me.btnAggiorna.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiorna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAggiorna.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnAggiorna.FocusCuesEnabled = False
        Me.btnAggiorna.Location = New System.Drawing.Point(952, 20)
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.Size = New System.Drawing.Size(20, 20)
        Me.btnAggiorna.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiorna.TabIndex = 2
        Me.btnAggiorna.Tooltip = "Cerca on line un aggiornamento"
        Me.btnAggiorna.Visible = False
        '
        'LabelX1
        '
        Me.LabelX1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelX1.AutoSize = True
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(434, 3)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(116, 29)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "I più richiesti"
        '
        'PanelCuscino
        '
        Me.PanelCuscino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCuscino.Location = New System.Drawing.Point(0, 56)
        Me.PanelCuscino.Name = "PanelCuscino"
        Me.PanelCuscino.Size = New System.Drawing.Size(984, 8)
        Me.PanelCuscino.TabIndex = 3
        '
        'frmFAQnew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ClientSize = New System.Drawing.Size(984, 538)
        Me.Controls.Add(Me.PanelFAQfisse)
        Me.Controls.Add(Me.PanelCuscino)
        Me.Controls.Add(Me.PanelTopTitolo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFAQnew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aiuto immediato"
        Me.PanelFAQfisse.ResumeLayout(False)
        Me.TableLayoutPanelTERMOLOG.ResumeLayout(False)
        Me.TableLayoutPanelTUTORIAL.ResumeLayout(False)
        Me.TableLayoutPanelNORMATIVA.ResumeLayout(False)
        Me.PanelTopTitolo.ResumeLayout(False)
        Me.PanelTopTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelFAQfisse As Panel
    Friend WithEvents CtrFAQNew1 As ctrFAQNew
    Friend WithEvents CtrFAQNew3 As ctrFAQNew
    Friend WithEvents CtrFAQNew2 As ctrFAQNew
    Friend WithEvents CtrFAQNew10 As ctrFAQNew
    Friend WithEvents CtrFAQNew9 As ctrFAQNew
    Friend WithEvents CtrFAQNew8 As ctrFAQNew
    Friend WithEvents CtrFAQNew7 As ctrFAQNew
    Friend WithEvents CtrFAQNew6 As ctrFAQNew
    Friend WithEvents CtrFAQNew5 As ctrFAQNew
    Friend WithEvents CtrFAQNew4 As ctrFAQNew
    Friend WithEvents CtrFAQNew20 As ctrFAQNew
    Friend WithEvents CtrFAQNew19 As ctrFAQNew
    Friend WithEvents CtrFAQNew18 As ctrFAQNew
    Friend WithEvents CtrFAQNew17 As ctrFAQNew
    Friend WithEvents CtrFAQNew16 As ctrFAQNew
    Friend WithEvents CtrFAQNew15 As ctrFAQNew
    Friend WithEvents CtrFAQNew14 As ctrFAQNew
    Friend WithEvents CtrFAQNew13 As ctrFAQNew
    Friend WithEvents CtrFAQNew12 As ctrFAQNew
    Friend WithEvents CtrFAQNew11 As ctrFAQNew
    Friend WithEvents PanelTopTitolo As Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanelTERMOLOG As TableLayoutPanel
    Friend WithEvents btnAggiorna As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabelNormativa As LinkLabel
    Friend WithEvents LinkLabelTERMOLOG As LinkLabel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents TableLayoutPanelNORMATIVA As TableLayoutPanel
    Friend WithEvents CtrFAQNew21 As ctrFAQNew
    Friend WithEvents CtrFAQNew22 As ctrFAQNew
    Friend WithEvents CtrFAQNew23 As ctrFAQNew
    Friend WithEvents CtrFAQNew24 As ctrFAQNew
    Friend WithEvents CtrFAQNew25 As ctrFAQNew
    Friend WithEvents CtrFAQNew26 As ctrFAQNew
    Friend WithEvents CtrFAQNew27 As ctrFAQNew
    Friend WithEvents CtrFAQNew28 As ctrFAQNew
    Friend WithEvents CtrFAQNew29 As ctrFAQNew
    Friend WithEvents CtrFAQNew30 As ctrFAQNew
    Friend WithEvents CtrFAQNew31 As ctrFAQNew
    Friend WithEvents CtrFAQNew32 As ctrFAQNew
    Friend WithEvents CtrFAQNew33 As ctrFAQNew
    Friend WithEvents CtrFAQNew34 As ctrFAQNew
    Friend WithEvents CtrFAQNew35 As ctrFAQNew
    Friend WithEvents CtrFAQNew36 As ctrFAQNew
    Friend WithEvents CtrFAQNew37 As ctrFAQNew
    Friend WithEvents CtrFAQNew38 As ctrFAQNew
    Friend WithEvents CtrFAQNew39 As ctrFAQNew
    Friend WithEvents CtrFAQNew40 As ctrFAQNew
    Friend WithEvents LinkLabelTutorial As LinkLabel
    Friend WithEvents TableLayoutPanelTUTORIAL As TableLayoutPanel
    Friend WithEvents CtrFAQNew60 As ctrFAQNew
    Friend WithEvents CtrFAQNew59 As ctrFAQNew
    Friend WithEvents CtrFAQNew58 As ctrFAQNew
    Friend WithEvents CtrFAQNew57 As ctrFAQNew
    Friend WithEvents CtrFAQNew56 As ctrFAQNew
    Friend WithEvents CtrFAQNew55 As ctrFAQNew
    Friend WithEvents CtrFAQNew54 As ctrFAQNew
    Friend WithEvents CtrFAQNew53 As ctrFAQNew
    Friend WithEvents CtrFAQNew52 As ctrFAQNew
    Friend WithEvents CtrFAQNew51 As ctrFAQNew
    Friend WithEvents CtrFAQNew50 As ctrFAQNew
    Friend WithEvents CtrFAQNew49 As ctrFAQNew
    Friend WithEvents CtrFAQNew48 As ctrFAQNew
    Friend WithEvents CtrFAQNew47 As ctrFAQNew
    Friend WithEvents CtrFAQNew46 As ctrFAQNew
    Friend WithEvents CtrFAQNew45 As ctrFAQNew
    Friend WithEvents CtrFAQNew44 As ctrFAQNew
    Friend WithEvents CtrFAQNew43 As ctrFAQNew
    Friend WithEvents CtrFAQNew42 As ctrFAQNew
    Friend WithEvents CtrFAQNew41 As ctrFAQNew
    Friend WithEvents PanelCuscino As Panel
    Friend WithEvents LinkLabelVideo As LinkLabel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
