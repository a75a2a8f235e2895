<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMontaSCALE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMontaSCALE))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.cmbDestinazioneUso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNumAscensori = New System.Windows.Forms.NumericUpDown()
        Me.chkManovraCollettiva = New System.Windows.Forms.CheckBox()
        Me.cmbTipoMontascala = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkInverter = New System.Windows.Forms.CheckBox()
        Me.txtNumCorse = New System.Windows.Forms.TextBox()
        Me.cmbNumFermate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCorsaMax = New System.Windows.Forms.TextBox()
        Me.txtPortataImpianto = New System.Windows.Forms.TextBox()
        Me.cmbComando = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIlluminazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSpegnimentoIll = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelListView = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.txtNumAscensori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.PanelListView.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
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
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'cmbDestinazioneUso
        '
        resources.ApplyResources(Me.cmbDestinazioneUso, "cmbDestinazioneUso")
        Me.cmbDestinazioneUso.DisplayMember = "Text"
        Me.cmbDestinazioneUso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDestinazioneUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinazioneUso.ForeColor = System.Drawing.Color.Black
        Me.cmbDestinazioneUso.FormattingEnabled = True
        Me.cmbDestinazioneUso.Name = "cmbDestinazioneUso"
        Me.cmbDestinazioneUso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtNumAscensori
        '
        resources.ApplyResources(Me.txtNumAscensori, "txtNumAscensori")
        Me.txtNumAscensori.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtNumAscensori.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumAscensori.Name = "txtNumAscensori"
        Me.txtNumAscensori.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkManovraCollettiva
        '
        resources.ApplyResources(Me.chkManovraCollettiva, "chkManovraCollettiva")
        Me.chkManovraCollettiva.Name = "chkManovraCollettiva"
        Me.chkManovraCollettiva.UseVisualStyleBackColor = True
        '
        'cmbTipoMontascala
        '
        resources.ApplyResources(Me.cmbTipoMontascala, "cmbTipoMontascala")
        Me.cmbTipoMontascala.DisplayMember = "Text"
        Me.cmbTipoMontascala.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoMontascala.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMontascala.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoMontascala.FormattingEnabled = True
        Me.cmbTipoMontascala.Name = "cmbTipoMontascala"
        Me.cmbTipoMontascala.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkInverter
        '
        resources.ApplyResources(Me.chkInverter, "chkInverter")
        Me.chkInverter.Name = "chkInverter"
        Me.chkInverter.UseVisualStyleBackColor = True
        '
        'txtNumCorse
        '
        resources.ApplyResources(Me.txtNumCorse, "txtNumCorse")
        Me.txtNumCorse.Name = "txtNumCorse"
        '
        'cmbNumFermate
        '
        resources.ApplyResources(Me.cmbNumFermate, "cmbNumFermate")
        Me.cmbNumFermate.DisplayMember = "Text"
        Me.cmbNumFermate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNumFermate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumFermate.ForeColor = System.Drawing.Color.Black
        Me.cmbNumFermate.FormattingEnabled = True
        Me.cmbNumFermate.Name = "cmbNumFermate"
        Me.cmbNumFermate.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtCorsaMax
        '
        resources.ApplyResources(Me.txtCorsaMax, "txtCorsaMax")
        Me.txtCorsaMax.Name = "txtCorsaMax"
        '
        'txtPortataImpianto
        '
        resources.ApplyResources(Me.txtPortataImpianto, "txtPortataImpianto")
        Me.txtPortataImpianto.Name = "txtPortataImpianto"
        '
        'cmbComando
        '
        resources.ApplyResources(Me.cmbComando, "cmbComando")
        Me.cmbComando.DisplayMember = "Text"
        Me.cmbComando.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComando.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComando.ForeColor = System.Drawing.Color.Black
        Me.cmbComando.FormattingEnabled = True
        Me.cmbComando.Name = "cmbComando"
        Me.cmbComando.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbIlluminazione
        '
        resources.ApplyResources(Me.cmbIlluminazione, "cmbIlluminazione")
        Me.cmbIlluminazione.DisplayMember = "Text"
        Me.cmbIlluminazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIlluminazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIlluminazione.ForeColor = System.Drawing.Color.Black
        Me.cmbIlluminazione.FormattingEnabled = True
        Me.cmbIlluminazione.Name = "cmbIlluminazione"
        Me.cmbIlluminazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkSpegnimentoIll
        '
        resources.ApplyResources(Me.chkSpegnimentoIll, "chkSpegnimentoIll")
        Me.chkSpegnimentoIll.Name = "chkSpegnimentoIll"
        Me.chkSpegnimentoIll.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.PanelUI, 2, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 0, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDestinazioneUso, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumAscensori, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkManovraCollettiva, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoMontascala, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkInverter, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumCorse, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbNumFermate, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCorsaMax, 2, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPortataImpianto, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbComando, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbIlluminazione, 2, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSpegnimentoIll, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelUI
        '
        Me.PanelUI.Controls.Add(Me.ListView1)
        Me.PanelUI.Controls.Add(Me.PanelListView)
        resources.ApplyResources(Me.PanelUI, "PanelUI")
        Me.PanelUI.Name = "PanelUI"
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'PanelListView
        '
        Me.PanelListView.Controls.Add(Me.LinkLabel2)
        Me.PanelListView.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelListView, "PanelListView")
        Me.PanelListView.Name = "PanelListView"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ctrMontaSCALE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrMontaSCALE"
        CType(Me.txtNumAscensori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelUI.ResumeLayout(False)
        Me.PanelListView.ResumeLayout(False)
        Me.PanelListView.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents cmbDestinazioneUso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtNumAscensori As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkManovraCollettiva As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipoMontascala As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkInverter As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumCorse As System.Windows.Forms.TextBox
    Friend WithEvents cmbNumFermate As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCorsaMax As System.Windows.Forms.TextBox
    Friend WithEvents txtPortataImpianto As System.Windows.Forms.TextBox
    Friend WithEvents cmbComando As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIlluminazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSpegnimentoIll As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelUI As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelListView As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label20 As System.Windows.Forms.Label

End Class
