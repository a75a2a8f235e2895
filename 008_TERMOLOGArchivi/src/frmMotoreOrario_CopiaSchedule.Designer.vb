Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_CopiaSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotoreOrario_CopiaSchedule))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ListViewZone = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbltutto = New System.Windows.Forms.LinkLabel()
        Me.lblniente = New System.Windows.Forms.LinkLabel()
        Me.chkElimina = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pctRivalutaVent = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkRivaluta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pctRivalutaVent, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.ListViewZone, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltutto, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblniente, 1, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ListViewZone
        '
        Me.ListViewZone.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListViewZone.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ListViewZone.Border.Class = "ListViewBorder"
        Me.ListViewZone.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewZone.CheckBoxes = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ListViewZone, 2)
        Me.ListViewZone.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListViewZone, "ListViewZone")
        Me.ListViewZone.FocusCuesEnabled = False
        Me.ListViewZone.ForeColor = System.Drawing.Color.Black
        Me.ListViewZone.FullRowSelect = True
        Me.ListViewZone.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewZone.HideSelection = False
        Me.ListViewZone.HoverSelection = True
        Me.ListViewZone.Name = "ListViewZone"
        Me.ListViewZone.UseCompatibleStateImageBehavior = False
        Me.ListViewZone.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Name = "Label1"
        '
        'lbltutto
        '
        resources.ApplyResources(Me.lbltutto, "lbltutto")
        Me.lbltutto.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lbltutto.LinkColor = System.Drawing.Color.Black
        Me.lbltutto.Name = "lbltutto"
        Me.lbltutto.TabStop = True
        '
        'lblniente
        '
        resources.ApplyResources(Me.lblniente, "lblniente")
        Me.lblniente.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblniente.LinkColor = System.Drawing.Color.Black
        Me.lblniente.Name = "lblniente"
        Me.lblniente.TabStop = True
        '
        'chkElimina
        '
        resources.ApplyResources(Me.chkElimina, "chkElimina")
        '
        '
        '
        Me.chkElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkElimina.Name = "chkElimina"
        Me.chkElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pctRivalutaVent
        '
        resources.ApplyResources(Me.pctRivalutaVent, "pctRivalutaVent")
        Me.pctRivalutaVent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctRivalutaVent.Name = "pctRivalutaVent"
        Me.pctRivalutaVent.TabStop = False
        '
        'chkRivaluta
        '
        resources.ApplyResources(Me.chkRivaluta, "chkRivaluta")
        '
        '
        '
        Me.chkRivaluta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRivaluta.Checked = True
        Me.chkRivaluta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRivaluta.CheckValue = "Y"
        Me.chkRivaluta.Name = "chkRivaluta"
        Me.chkRivaluta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmMotoreOrario_CopiaSchedule
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkRivaluta)
        Me.Controls.Add(Me.pctRivalutaVent)
        Me.Controls.Add(Me.chkElimina)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMotoreOrario_CopiaSchedule"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.pctRivalutaVent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbltutto As System.Windows.Forms.LinkLabel
    Friend WithEvents lblniente As System.Windows.Forms.LinkLabel
    Friend WithEvents ListViewZone As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents chkElimina As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pctRivalutaVent As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkRivaluta As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
End Namespace
