<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSingolaCC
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSingolaCC))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtTInt = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbDove = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtRs = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FlussoTermicoAscendenteLatoInternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FlussoTermicoAscendenteLatoEsternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.FlussoTermicoDisendenteLatoInternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FlussoTermicoDisendenteLatoEsternoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkTZNRLock = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbDirezioneFlusso = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.Label42 = New System.Windows.Forms.Label
        Me.cmbAmbienteEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkMuffa = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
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
        'txtTInt
        '
        Me.txtTInt.BeforeTouchSize = New System.Drawing.Size(64, 25)
        Me.txtTInt.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTInt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTInt.DecimalPlaces = 2
        resources.ApplyResources(Me.txtTInt, "txtTInt")
        Me.txtTInt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTInt.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTInt.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTInt.Name = "txtTInt"
        Me.txtTInt.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.txtTInt, resources.GetString("txtTInt.ToolTip"))
        Me.txtTInt.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtTInt.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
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
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'cmbDove
        '
        Me.cmbDove.DisplayMember = "Text"
        Me.cmbDove.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDove.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDove, "cmbDove")
        Me.cmbDove.ForeColor = System.Drawing.Color.Black
        Me.cmbDove.FormattingEnabled = True
        Me.cmbDove.Name = "cmbDove"
        Me.cmbDove.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbDove, resources.GetString("cmbDove.ToolTip"))
        '
        'txtRs
        '
        Me.txtRs.BeforeTouchSize = New System.Drawing.Size(64, 25)
        Me.txtRs.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRs.DecimalPlaces = 2
        resources.ApplyResources(Me.txtRs, "txtRs")
        Me.txtRs.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtRs.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtRs.Name = "txtRs"
        Me.txtRs.ThemeName = "Metro"
        Me.ToolTip1.SetToolTip(Me.txtRs, resources.GetString("txtRs.ToolTip"))
        Me.txtRs.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FlussoTermicoAscendenteLatoInternoToolStripMenuItem, Me.FlussoTermicoAscendenteLatoEsternoToolStripMenuItem, Me.ToolStripMenuItem1, Me.FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem, Me.FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem, Me.ToolStripMenuItem2, Me.FlussoTermicoDisendenteLatoInternoToolStripMenuItem, Me.FlussoTermicoDisendenteLatoEsternoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'FlussoTermicoAscendenteLatoInternoToolStripMenuItem
        '
        resources.ApplyResources(Me.FlussoTermicoAscendenteLatoInternoToolStripMenuItem, "FlussoTermicoAscendenteLatoInternoToolStripMenuItem")
        Me.FlussoTermicoAscendenteLatoInternoToolStripMenuItem.Name = "FlussoTermicoAscendenteLatoInternoToolStripMenuItem"
        '
        'FlussoTermicoAscendenteLatoEsternoToolStripMenuItem
        '
        Me.FlussoTermicoAscendenteLatoEsternoToolStripMenuItem.Name = "FlussoTermicoAscendenteLatoEsternoToolStripMenuItem"
        resources.ApplyResources(Me.FlussoTermicoAscendenteLatoEsternoToolStripMenuItem, "FlussoTermicoAscendenteLatoEsternoToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem
        '
        Me.FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem.Name = "FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem"
        resources.ApplyResources(Me.FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem, "FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem")
        '
        'FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem
        '
        Me.FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem.Name = "FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem"
        resources.ApplyResources(Me.FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem, "FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'FlussoTermicoDisendenteLatoInternoToolStripMenuItem
        '
        Me.FlussoTermicoDisendenteLatoInternoToolStripMenuItem.Name = "FlussoTermicoDisendenteLatoInternoToolStripMenuItem"
        resources.ApplyResources(Me.FlussoTermicoDisendenteLatoInternoToolStripMenuItem, "FlussoTermicoDisendenteLatoInternoToolStripMenuItem")
        '
        'FlussoTermicoDisendenteLatoEsternoToolStripMenuItem
        '
        Me.FlussoTermicoDisendenteLatoEsternoToolStripMenuItem.Name = "FlussoTermicoDisendenteLatoEsternoToolStripMenuItem"
        resources.ApplyResources(Me.FlussoTermicoDisendenteLatoEsternoToolStripMenuItem, "FlussoTermicoDisendenteLatoEsternoToolStripMenuItem")
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        '
        'chkTZNRLock
        '
        '
        '
        '
        Me.chkTZNRLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkTZNRLock, "chkTZNRLock")
        Me.chkTZNRLock.Name = "chkTZNRLock"
        Me.chkTZNRLock.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.chkTZNRLock, resources.GetString("chkTZNRLock.ToolTip"))
        '
        'cmbDirezioneFlusso
        '
        Me.cmbDirezioneFlusso.DisplayMember = "Text"
        Me.cmbDirezioneFlusso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezioneFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDirezioneFlusso, "cmbDirezioneFlusso")
        Me.cmbDirezioneFlusso.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezioneFlusso.FormattingEnabled = True
        Me.cmbDirezioneFlusso.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbDirezioneFlusso.Name = "cmbDirezioneFlusso"
        Me.cmbDirezioneFlusso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbDirezioneFlusso, resources.GetString("cmbDirezioneFlusso.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'cmbAmbienteEsterno
        '
        Me.cmbAmbienteEsterno.DisplayMember = "Text"
        Me.cmbAmbienteEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 500
        resources.ApplyResources(Me.cmbAmbienteEsterno, "cmbAmbienteEsterno")
        Me.cmbAmbienteEsterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        Me.cmbAmbienteEsterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'chkMuffa
        '
        resources.ApplyResources(Me.chkMuffa, "chkMuffa")
        '
        '
        '
        Me.chkMuffa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuffa.Name = "chkMuffa"
        Me.chkMuffa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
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
        'frmSingolaCC
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkMuffa)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.cmbAmbienteEsterno)
        Me.Controls.Add(Me.chkTZNRLock)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.cmbDirezioneFlusso)
        Me.Controls.Add(Me.cmbDove)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtRs)
        Me.Controls.Add(Me.txtTInt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSingolaCC"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtTInt As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbDove As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtRs As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FlussoTermicoAscendenteLatoInternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlussoTermicoAscendenteLatoEsternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlussoTermicoDisendenteLatoInternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FlussoTermicoDisendenteLatoEsternoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cmbAmbienteEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTZNRLock As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbDirezioneFlusso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkMuffa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
