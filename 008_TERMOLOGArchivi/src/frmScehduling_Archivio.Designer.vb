Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScehduling_Archivio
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScehduling_Archivio))
      Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
      Me.OK_Button = New System.Windows.Forms.Button()
      Me.Cancel_Button = New System.Windows.Forms.Button()
      Me.ListViewEx1 = New DevComponents.DotNetBar.Controls.ListViewEx()
      Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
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
      'ListViewEx1
      '
      resources.ApplyResources(Me.ListViewEx1, "ListViewEx1")
      '
      '
      '
      Me.ListViewEx1.Border.Class = "ListViewBorder"
      Me.ListViewEx1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.ListViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
      Me.ListViewEx1.DisabledBackColor = System.Drawing.Color.Empty
      Me.ListViewEx1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
      Me.ListViewEx1.HideSelection = False
      Me.ListViewEx1.Name = "ListViewEx1"
      Me.ListViewEx1.UseCompatibleStateImageBehavior = False
      Me.ListViewEx1.View = System.Windows.Forms.View.Details
      '
      'ColumnHeader1
      '
      resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
      '
      'frmScehduling_Archivio
      '
      Me.AcceptButton = Me.OK_Button
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.White
      Me.CancelButton = Me.Cancel_Button
      Me.Controls.Add(Me.ListViewEx1)
      Me.Controls.Add(Me.TableLayoutPanel1)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmScehduling_Archivio"
      Me.TableLayoutPanel1.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents OK_Button As System.Windows.Forms.Button
   Friend WithEvents Cancel_Button As System.Windows.Forms.Button
   Friend WithEvents ListViewEx1 As DevComponents.DotNetBar.Controls.ListViewEx
   Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
