<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRipartitore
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRipartitore))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.txtP = New System.Windows.Forms.TextBox()
        Me.txtTmin = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTMax = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbLetturaDati = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSondaEsterna = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.txtDt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPMaxRad = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDurata = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrImage1 = New ctrImage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTipo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMArca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        Me.ToolTip1.SetToolTip(Me.txtL, resources.GetString("txtL.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        Me.ToolTip1.SetToolTip(Me.txtH, resources.GetString("txtH.ToolTip"))
        '
        'txtP
        '
        resources.ApplyResources(Me.txtP, "txtP")
        Me.txtP.Name = "txtP"
        Me.ToolTip1.SetToolTip(Me.txtP, resources.GetString("txtP.ToolTip"))
        '
        'txtTmin
        '
        resources.ApplyResources(Me.txtTmin, "txtTmin")
        Me.txtTmin.Name = "txtTmin"
        Me.ToolTip1.SetToolTip(Me.txtTmin, resources.GetString("txtTmin.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtTMax
        '
        resources.ApplyResources(Me.txtTMax, "txtTMax")
        Me.txtTMax.Name = "txtTMax"
        Me.ToolTip1.SetToolTip(Me.txtTMax, resources.GetString("txtTMax.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbLetturaDati
        '
        Me.cmbLetturaDati.DisplayMember = "Text"
        Me.cmbLetturaDati.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLetturaDati.ForeColor = System.Drawing.Color.Black
        Me.cmbLetturaDati.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLetturaDati, "cmbLetturaDati")
        Me.cmbLetturaDati.Name = "cmbLetturaDati"
        Me.cmbLetturaDati.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbLetturaDati, resources.GetString("cmbLetturaDati.ToolTip"))
        '
        'chkSondaEsterna
        '
        resources.ApplyResources(Me.chkSondaEsterna, "chkSondaEsterna")
        Me.chkSondaEsterna.Name = "chkSondaEsterna"
        Me.ToolTip1.SetToolTip(Me.chkSondaEsterna, resources.GetString("chkSondaEsterna.ToolTip"))
        Me.chkSondaEsterna.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Image = My.Resources.FavoriteStar_16x16
        Me.Checkprf.Name = "Checkprf"
        Me.ToolTip1.SetToolTip(Me.Checkprf, resources.GetString("Checkprf.ToolTip"))
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'txtDt
        '
        resources.ApplyResources(Me.txtDt, "txtDt")
        Me.txtDt.Name = "txtDt"
        Me.ToolTip1.SetToolTip(Me.txtDt, resources.GetString("txtDt.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtPMaxRad
        '
        resources.ApplyResources(Me.txtPMaxRad, "txtPMaxRad")
        Me.txtPMaxRad.Name = "txtPMaxRad"
        Me.ToolTip1.SetToolTip(Me.txtPMaxRad, resources.GetString("txtPMaxRad.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtDurata
        '
        resources.ApplyResources(Me.txtDurata, "txtDurata")
        Me.txtDurata.Name = "txtDurata"
        Me.ToolTip1.SetToolTip(Me.txtDurata, resources.GetString("txtDurata.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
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
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        Me.ToolTip1.SetToolTip(Me.CtrImage1, resources.GetString("CtrImage1.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtTipo
        '
        Me.txtTipo.Border.Class = "TextBoxBorder"
        Me.txtTipo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtTipo, "txtTipo")
        Me.txtTipo.Name = "txtTipo"
        '
        'txtCodice
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'txtMArca
        '
        resources.ApplyResources(Me.txtMArca, "txtMArca")
        Me.txtMArca.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtMArca.AutoCompleteCustomSource"), resources.GetString("txtMArca.AutoCompleteCustomSource1"), resources.GetString("txtMArca.AutoCompleteCustomSource2"), resources.GetString("txtMArca.AutoCompleteCustomSource3"), resources.GetString("txtMArca.AutoCompleteCustomSource4"), resources.GetString("txtMArca.AutoCompleteCustomSource5"), resources.GetString("txtMArca.AutoCompleteCustomSource6"), resources.GetString("txtMArca.AutoCompleteCustomSource7"), resources.GetString("txtMArca.AutoCompleteCustomSource8"), resources.GetString("txtMArca.AutoCompleteCustomSource9"), resources.GetString("txtMArca.AutoCompleteCustomSource10"), resources.GetString("txtMArca.AutoCompleteCustomSource11"), resources.GetString("txtMArca.AutoCompleteCustomSource12"), resources.GetString("txtMArca.AutoCompleteCustomSource13"), resources.GetString("txtMArca.AutoCompleteCustomSource14"), resources.GetString("txtMArca.AutoCompleteCustomSource15")})
        Me.txtMArca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMArca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtMArca.Border.Class = "TextBoxBorder"
        Me.txtMArca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMArca.Name = "txtMArca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Border.Class = "TextBoxBorder"
        Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtModello.Name = "txtModello"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        Me.txtCapitolato.Border.Class = "TextBoxBorder"
        Me.txtCapitolato.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapitolato.Name = "txtCapitolato"
        Me.txtCapitolato.PreventEnterBeep = True
        '
        'frmRipartitore
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.txtTipo)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtMArca)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtDurata)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPMaxRad)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtDt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.chkSondaEsterna)
        Me.Controls.Add(Me.cmbLetturaDati)
        Me.Controls.Add(Me.txtTMax)
        Me.Controls.Add(Me.txtTmin)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtP)
        Me.Controls.Add(Me.txtH)
        Me.Controls.Add(Me.txtL)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRipartitore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CtrImage1 As ctrImage
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents txtP As System.Windows.Forms.TextBox
    Friend WithEvents txtTmin As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTMax As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbLetturaDati As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSondaEsterna As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Checkprf As System.Windows.Forms.CheckBox
    Friend WithEvents txtDt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPMaxRad As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDurata As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTipo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMArca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX
End Class
