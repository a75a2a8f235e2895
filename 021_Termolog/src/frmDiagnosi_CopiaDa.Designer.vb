<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagnosi_CopiaDa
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnosi_CopiaDa))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cmbZone = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.chkH = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkC = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.cmbCosaCopio = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.chkL = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.lblSelezione = New System.Windows.Forms.Label
        Me.tbl = New System.Windows.Forms.TableLayoutPanel
        Me.PanelSelezione = New System.Windows.Forms.Panel
        Me.PanelProfilo = New System.Windows.Forms.Panel
        Me.chkACS = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkV = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkQint = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tbl.SuspendLayout()
        Me.PanelSelezione.SuspendLayout()
        Me.PanelProfilo.SuspendLayout()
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
        'cmbZone
        '
        Me.cmbZone.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbZone, "cmbZone")
        Me.cmbZone.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZone.ForeColor = System.Drawing.Color.Black
        Me.cmbZone.FormattingEnabled = True
        Me.cmbZone.Name = "cmbZone"
        Me.cmbZone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbZone, resources.GetString("cmbZone.ToolTip"))
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Name = "ListView1"
        Me.ToolTip1.SetToolTip(Me.ListView1, resources.GetString("ListView1.ToolTip"))
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'chkH
        '
        resources.ApplyResources(Me.chkH, "chkH")
        '
        '
        '
        Me.chkH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH.Name = "chkH"
        Me.chkH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkC
        '
        resources.ApplyResources(Me.chkC, "chkC")
        '
        '
        '
        Me.chkC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC.Name = "chkC"
        Me.chkC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'cmbCosaCopio
        '
        Me.cmbCosaCopio.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbCosaCopio, "cmbCosaCopio")
        Me.cmbCosaCopio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosaCopio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosaCopio.ForeColor = System.Drawing.Color.Black
        Me.cmbCosaCopio.FormattingEnabled = True
        Me.cmbCosaCopio.Name = "cmbCosaCopio"
        Me.cmbCosaCopio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbCosaCopio, resources.GetString("cmbCosaCopio.ToolTip"))
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, resources.GetString("LinkLabel3.ToolTip"))
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel4, resources.GetString("LinkLabel4.ToolTip"))
        '
        'chkL
        '
        resources.ApplyResources(Me.chkL, "chkL")
        '
        '
        '
        Me.chkL.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkL.Name = "chkL"
        Me.chkL.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSelezione
        '
        resources.ApplyResources(Me.lblSelezione, "lblSelezione")
        Me.lblSelezione.Name = "lblSelezione"
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.PanelSelezione, 0, 4)
        Me.tbl.Controls.Add(Me.PanelProfilo, 0, 3)
        Me.tbl.Controls.Add(Me.Label1, 0, 0)
        Me.tbl.Controls.Add(Me.cmbZone, 0, 1)
        Me.tbl.Controls.Add(Me.cmbCosaCopio, 0, 2)
        Me.tbl.Controls.Add(Me.ListView1, 0, 5)
        Me.tbl.Name = "tbl"
        '
        'PanelSelezione
        '
        Me.PanelSelezione.Controls.Add(Me.LinkLabel2)
        Me.PanelSelezione.Controls.Add(Me.lblSelezione)
        Me.PanelSelezione.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelSelezione, "PanelSelezione")
        Me.PanelSelezione.Name = "PanelSelezione"
        '
        'PanelProfilo
        '
        resources.ApplyResources(Me.PanelProfilo, "PanelProfilo")
        Me.PanelProfilo.Controls.Add(Me.LinkLabel4)
        Me.PanelProfilo.Controls.Add(Me.LinkLabel3)
        Me.PanelProfilo.Controls.Add(Me.chkACS)
        Me.PanelProfilo.Controls.Add(Me.chkV)
        Me.PanelProfilo.Controls.Add(Me.chkQint)
        Me.PanelProfilo.Controls.Add(Me.chkL)
        Me.PanelProfilo.Controls.Add(Me.Label2)
        Me.PanelProfilo.Controls.Add(Me.chkH)
        Me.PanelProfilo.Controls.Add(Me.chkC)
        Me.PanelProfilo.Name = "PanelProfilo"
        '
        'chkACS
        '
        resources.ApplyResources(Me.chkACS, "chkACS")
        '
        '
        '
        Me.chkACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkACS.Name = "chkACS"
        Me.chkACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkV
        '
        resources.ApplyResources(Me.chkV, "chkV")
        '
        '
        '
        Me.chkV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV.Name = "chkV"
        Me.chkV.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkQint
        '
        resources.ApplyResources(Me.chkQint, "chkQint")
        '
        '
        '
        Me.chkQint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkQint.Name = "chkQint"
        Me.chkQint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmDiagnosi_CopiaDa
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.tbl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnosi_CopiaDa"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.PanelSelezione.ResumeLayout(False)
        Me.PanelSelezione.PerformLayout()
        Me.PanelProfilo.ResumeLayout(False)
        Me.PanelProfilo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents cmbZone As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ListView1 As System.Windows.Forms.ListView
    Private WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkH As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkC As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Private WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Private WithEvents cmbCosaCopio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkL As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblSelezione As System.Windows.Forms.Label
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PanelSelezione As System.Windows.Forms.Panel
    Private WithEvents PanelProfilo As System.Windows.Forms.Panel
    Friend WithEvents chkACS As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkV As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkQint As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Private WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel

End Class
