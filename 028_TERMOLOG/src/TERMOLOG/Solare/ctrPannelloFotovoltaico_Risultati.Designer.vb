Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloFotovoltaico_Risultati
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPannelloFotovoltaico_Risultati))
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMetodo = New System.Windows.Forms.Label()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.lblCommittente = New System.Windows.Forms.Label()
        Me.lblIndirizzo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ChartPhv = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelOrario = New System.Windows.Forms.Panel()
        Me.CtrChartJSOrario = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelOrarioMese = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMeseOrario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.CtrChartCopertura = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelRightFill = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelRight_Top2 = New System.Windows.Forms.Panel()
        Me.CtrChartPie = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PanelRight_Top3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PanelRight_Top = New System.Windows.Forms.Panel()
        Me.PanelLeft.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelOrario.SuspendLayout()
        Me.PanelOrarioMese.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelRight_Top2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.LightGray
        Me.PanelLeft.Controls.Add(Me.PictureBox1)
        Me.PanelLeft.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.esempio
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblMetodo, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblComune, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCommittente, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIndirizzo, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblMetodo
        '
        resources.ApplyResources(Me.lblMetodo, "lblMetodo")
        Me.lblMetodo.Name = "lblMetodo"
        '
        'lblComune
        '
        resources.ApplyResources(Me.lblComune, "lblComune")
        Me.lblComune.Name = "lblComune"
        '
        'lblCommittente
        '
        resources.ApplyResources(Me.lblCommittente, "lblCommittente")
        Me.lblCommittente.Name = "lblCommittente"
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.LightGray
        Me.PanelMain.Controls.Add(Me.SplitContainer1)
        Me.PanelMain.Controls.Add(Me.SplitContainer2)
        Me.PanelMain.Controls.Add(Me.PanelRight)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChartPhv)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelOrario)
        '
        'ChartPhv
        '
        Me.ChartPhv.BackColor = System.Drawing.Color.White
        Me.ChartPhv.Bordo = False
        resources.ApplyResources(Me.ChartPhv, "ChartPhv")
        Me.ChartPhv.Name = "ChartPhv"
        '
        'PanelOrario
        '
        Me.PanelOrario.Controls.Add(Me.CtrChartJSOrario)
        Me.PanelOrario.Controls.Add(Me.PanelOrarioMese)
        resources.ApplyResources(Me.PanelOrario, "PanelOrario")
        Me.PanelOrario.Name = "PanelOrario"
        '
        'CtrChartJSOrario
        '
        Me.CtrChartJSOrario.BackColor = System.Drawing.Color.White
        Me.CtrChartJSOrario.Bordo = False
        resources.ApplyResources(Me.CtrChartJSOrario, "CtrChartJSOrario")
        Me.CtrChartJSOrario.Name = "CtrChartJSOrario"
        '
        'PanelOrarioMese
        '
        Me.PanelOrarioMese.BackColor = System.Drawing.Color.White
        Me.PanelOrarioMese.Controls.Add(Me.Label1)
        Me.PanelOrarioMese.Controls.Add(Me.cmbMeseOrario)
        resources.ApplyResources(Me.PanelOrarioMese, "PanelOrarioMese")
        Me.PanelOrarioMese.Name = "PanelOrarioMese"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbMeseOrario
        '
        Me.cmbMeseOrario.DisplayMember = "Text"
        Me.cmbMeseOrario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMeseOrario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMeseOrario, "cmbMeseOrario")
        Me.cmbMeseOrario.ForeColor = System.Drawing.Color.Black
        Me.cmbMeseOrario.FormattingEnabled = True
        Me.cmbMeseOrario.Name = "cmbMeseOrario"
        Me.cmbMeseOrario.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Panel1.Controls.Add(Me.CtrChartCopertura)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.White
        '
        'CtrChartCopertura
        '
        Me.CtrChartCopertura.BackColor = System.Drawing.Color.White
        Me.CtrChartCopertura.Bordo = False
        resources.ApplyResources(Me.CtrChartCopertura, "CtrChartCopertura")
        Me.CtrChartCopertura.Name = "CtrChartCopertura"
        '
        'PanelRight
        '
        Me.PanelRight.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelRight.Controls.Add(Me.PanelRightFill)
        Me.PanelRight.Controls.Add(Me.Panel1)
        Me.PanelRight.Controls.Add(Me.PanelRight_Top2)
        Me.PanelRight.Controls.Add(Me.Panel6)
        Me.PanelRight.Controls.Add(Me.PanelRight_Top3)
        Me.PanelRight.Controls.Add(Me.Panel7)
        Me.PanelRight.Controls.Add(Me.PanelRight_Top)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelRightFill
        '
        Me.PanelRightFill.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelRightFill, "PanelRightFill")
        Me.PanelRightFill.Name = "PanelRightFill"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PanelRight_Top2
        '
        Me.PanelRight_Top2.Controls.Add(Me.CtrChartPie)
        resources.ApplyResources(Me.PanelRight_Top2, "PanelRight_Top2")
        Me.PanelRight_Top2.Name = "PanelRight_Top2"
        '
        'CtrChartPie
        '
        Me.CtrChartPie.BackColor = System.Drawing.Color.White
        Me.CtrChartPie.Bordo = False
        resources.ApplyResources(Me.CtrChartPie, "CtrChartPie")
        Me.CtrChartPie.Name = "CtrChartPie"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'PanelRight_Top3
        '
        Me.PanelRight_Top3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelRight_Top3, "PanelRight_Top3")
        Me.PanelRight_Top3.Name = "PanelRight_Top3"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'PanelRight_Top
        '
        Me.PanelRight_Top.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelRight_Top, "PanelRight_Top")
        Me.PanelRight_Top.Name = "PanelRight_Top"
        '
        'ctrPannelloFotovoltaico_Risultati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.YellowGreen
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelLeft)
        Me.Name = "ctrPannelloFotovoltaico_Risultati"
        Me.PanelLeft.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelOrario.ResumeLayout(False)
        Me.PanelOrarioMese.ResumeLayout(False)
        Me.PanelOrarioMese.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRight_Top2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChartPhv As Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelRight_Top2 As System.Windows.Forms.Panel
    Friend WithEvents PanelRight_Top As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CtrChartCopertura As Strumenti.Chart.ctrChartJS
    Friend WithEvents CtrChartPie As Strumenti.Chart.ctrChartJS
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMetodo As System.Windows.Forms.Label
    Friend WithEvents lblComune As System.Windows.Forms.Label
    Friend WithEvents lblCommittente As System.Windows.Forms.Label
    Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PanelRightFill As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PanelRight_Top3 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents CtrChartJSOrario As Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelOrario As Panel
    Friend WithEvents PanelOrarioMese As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbMeseOrario As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
