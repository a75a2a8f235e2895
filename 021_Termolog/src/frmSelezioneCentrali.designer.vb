<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelezioneCentrali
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelezioneCentrali))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.tblMAIN = New System.Windows.Forms.TableLayoutPanel()
        Me.ListViewCentrali = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblCentrali = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblSimili = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblMAIN.SuspendLayout()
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
        'tblMAIN
        '
        resources.ApplyResources(Me.tblMAIN, "tblMAIN")
        Me.tblMAIN.Controls.Add(Me.ListViewCentrali, 0, 2)
        Me.tblMAIN.Controls.Add(Me.lblCentrali, 0, 0)
        Me.tblMAIN.Controls.Add(Me.lblSimili, 0, 1)
        Me.tblMAIN.Name = "tblMAIN"
        '
        'ListViewCentrali
        '
        Me.ListViewCentrali.CheckBoxes = True
        Me.ListViewCentrali.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        resources.ApplyResources(Me.ListViewCentrali, "ListViewCentrali")
        Me.ListViewCentrali.FullRowSelect = True
        Me.ListViewCentrali.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewCentrali.HideSelection = False
        Me.ListViewCentrali.Name = "ListViewCentrali"
        Me.ListViewCentrali.UseCompatibleStateImageBehavior = False
        Me.ListViewCentrali.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'lblCentrali
        '
        resources.ApplyResources(Me.lblCentrali, "lblCentrali")
        Me.lblCentrali.ForeColor = System.Drawing.Color.Gray
        Me.lblCentrali.Name = "lblCentrali"
        '
        'lblSimili
        '
        resources.ApplyResources(Me.lblSimili, "lblSimili")
        Me.lblSimili.Name = "lblSimili"
        '
        'frmSelezioneCentrali
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.tblMAIN)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelezioneCentrali"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tblMAIN.ResumeLayout(False)
        Me.tblMAIN.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents OK_Button As Button
    Private WithEvents Cancel_Button As Button
    Private WithEvents tblMAIN As TableLayoutPanel
    Private WithEvents lblCentrali As RensaTra.Controlli.LogicalLabel
    Private WithEvents lblSimili As RensaTra.Controlli.LogicalLabel
    Private WithEvents ListViewCentrali As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
End Class
