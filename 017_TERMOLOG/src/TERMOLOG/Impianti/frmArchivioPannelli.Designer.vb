Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchivioPannelli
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchivioPannelli))
        Me.btnRegistra = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnPulisci = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GridPasso = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCosto = New System.Windows.Forms.TextBox()
        Me.txtLRotolo = New System.Windows.Forms.TextBox()
        Me.txtCondLambda = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDiametroEst = New System.Windows.Forms.TextBox()
        Me.txtDiametroInt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.txtMArca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtModello = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.txtCapitolato = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.GridPasso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRegistra
        '
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackColor = System.Drawing.Color.White
        Me.btnRegistra.Name = "btnRegistra"
        Me.ToolTip1.SetToolTip(Me.btnRegistra, resources.GetString("btnRegistra.ToolTip"))
        Me.btnRegistra.UseVisualStyleBackColor = False
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.White
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Name = "btnChiudi"
        Me.ToolTip1.SetToolTip(Me.btnChiudi, resources.GetString("btnChiudi.ToolTip"))
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.BackColor = System.Drawing.Color.White
        Me.btnElimina.Name = "btnElimina"
        Me.ToolTip1.SetToolTip(Me.btnElimina, resources.GetString("btnElimina.ToolTip"))
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'btnPulisci
        '
        resources.ApplyResources(Me.btnPulisci, "btnPulisci")
        Me.btnPulisci.BackColor = System.Drawing.Color.White
        Me.btnPulisci.Name = "btnPulisci"
        Me.ToolTip1.SetToolTip(Me.btnPulisci, resources.GetString("btnPulisci.ToolTip"))
        Me.btnPulisci.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GridPasso
        '
        Me.GridPasso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridPasso.ColCount = 1
        Me.GridPasso.DefaultColWidth = 40
        resources.ApplyResources(Me.GridPasso, "GridPasso")
        Me.GridPasso.Name = "GridPasso"
        Me.GridPasso.Properties.ColHeaders = False
        Me.GridPasso.Properties.ForceImmediateRepaint = False
        Me.GridPasso.Properties.MarkColHeader = False
        Me.GridPasso.Properties.MarkRowHeader = False
        Me.GridPasso.Properties.RowHeaders = False
        Me.GridPasso.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridPasso.SmartSizeBox = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbMateriale
        '
        Me.cmbMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.Name = "cmbMateriale"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtCosto
        '
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'txtLRotolo
        '
        resources.ApplyResources(Me.txtLRotolo, "txtLRotolo")
        Me.txtLRotolo.Name = "txtLRotolo"
        '
        'txtCondLambda
        '
        resources.ApplyResources(Me.txtCondLambda, "txtCondLambda")
        Me.txtCondLambda.Name = "txtCondLambda"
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
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtDiametroEst
        '
        resources.ApplyResources(Me.txtDiametroEst, "txtDiametroEst")
        Me.txtDiametroEst.Name = "txtDiametroEst"
        '
        'txtDiametroInt
        '
        resources.ApplyResources(Me.txtDiametroInt, "txtDiametroInt")
        Me.txtDiametroInt.Name = "txtDiametroInt"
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
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'txtMArca
        '
        resources.ApplyResources(Me.txtMArca, "txtMArca")
        Me.txtMArca.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtMArca.AutoCompleteCustomSource"), resources.GetString("txtMArca.AutoCompleteCustomSource1"), resources.GetString("txtMArca.AutoCompleteCustomSource2"), resources.GetString("txtMArca.AutoCompleteCustomSource3"), resources.GetString("txtMArca.AutoCompleteCustomSource4"), resources.GetString("txtMArca.AutoCompleteCustomSource5"), resources.GetString("txtMArca.AutoCompleteCustomSource6"), resources.GetString("txtMArca.AutoCompleteCustomSource7"), resources.GetString("txtMArca.AutoCompleteCustomSource8"), resources.GetString("txtMArca.AutoCompleteCustomSource9"), resources.GetString("txtMArca.AutoCompleteCustomSource10"), resources.GetString("txtMArca.AutoCompleteCustomSource11"), resources.GetString("txtMArca.AutoCompleteCustomSource12"), resources.GetString("txtMArca.AutoCompleteCustomSource13"), resources.GetString("txtMArca.AutoCompleteCustomSource14"), resources.GetString("txtMArca.AutoCompleteCustomSource15")})
        Me.txtMArca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMArca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtMArca.Border.Class = "TextBoxBorder"
        Me.txtMArca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMArca.Name = "txtMArca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        '
        '
        '
        Me.txtModello.Border.Class = "TextBoxBorder"
        Me.txtModello.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtModello.Name = "txtModello"
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Name = "Checkprf"
        Me.ToolTip1.SetToolTip(Me.Checkprf, resources.GetString("Checkprf.ToolTip"))
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        '
        '
        '
        Me.txtCapitolato.Border.Class = "TextBoxBorder"
        Me.txtCapitolato.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapitolato.Name = "txtCapitolato"
        Me.txtCapitolato.PreventEnterBeep = True
        '
        'frmArchivioPannelli
        '
        Me.AcceptButton = Me.btnRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnChiudi
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.txtMArca)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GridPasso)
        Me.Controls.Add(Me.btnPulisci)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.cmbMateriale)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDiametroInt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDiametroEst)
        Me.Controls.Add(Me.txtCosto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtLRotolo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCondLambda)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchivioPannelli"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.GridPasso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnPulisci As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLRotolo As System.Windows.Forms.TextBox
    Friend WithEvents txtCondLambda As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDiametroEst As System.Windows.Forms.TextBox
    Friend WithEvents txtDiametroInt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GridPasso As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents CtrImage1 As TERMOLOG.Archivi.ctrImage
    Friend WithEvents txtMArca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtModello As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents Checkprf As System.Windows.Forms.CheckBox
    Friend WithEvents txtCapitolato As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
