<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStampa_CarichiEstivi
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampa_CarichiEstivi))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbConSenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkStampa_Input = New System.Windows.Forms.CheckBox()
        Me.chkStampa_CaricoTermicoMax = New System.Windows.Forms.CheckBox()
        Me.chkStampa_CaricoTermicoGiornoOra = New System.Windows.Forms.CheckBox()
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
        'cmbConSenza
        '
        Me.cmbConSenza.DisplayMember = "Text"
        Me.cmbConSenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConSenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConSenza.ForeColor = System.Drawing.Color.Black
        Me.cmbConSenza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbConSenza, "cmbConSenza")
        Me.cmbConSenza.Name = "cmbConSenza"
        Me.cmbConSenza.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkStampa_Input
        '
        resources.ApplyResources(Me.chkStampa_Input, "chkStampa_Input")
        Me.chkStampa_Input.Name = "chkStampa_Input"
        Me.chkStampa_Input.UseVisualStyleBackColor = True
        '
        'chkStampa_CaricoTermicoMax
        '
        resources.ApplyResources(Me.chkStampa_CaricoTermicoMax, "chkStampa_CaricoTermicoMax")
        Me.chkStampa_CaricoTermicoMax.Name = "chkStampa_CaricoTermicoMax"
        Me.chkStampa_CaricoTermicoMax.UseVisualStyleBackColor = True
        '
        'chkStampa_CaricoTermicoGiornoOra
        '
        resources.ApplyResources(Me.chkStampa_CaricoTermicoGiornoOra, "chkStampa_CaricoTermicoGiornoOra")
        Me.chkStampa_CaricoTermicoGiornoOra.Name = "chkStampa_CaricoTermicoGiornoOra"
        Me.chkStampa_CaricoTermicoGiornoOra.UseVisualStyleBackColor = True
        '
        'frmStampa_CarichiEstivi
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbConSenza)
        Me.Controls.Add(Me.chkStampa_Input)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkStampa_CaricoTermicoGiornoOra)
        Me.Controls.Add(Me.chkStampa_CaricoTermicoMax)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampa_CarichiEstivi"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkStampa_Input As System.Windows.Forms.CheckBox
    Friend WithEvents chkStampa_CaricoTermicoMax As System.Windows.Forms.CheckBox
    Friend WithEvents chkStampa_CaricoTermicoGiornoOra As System.Windows.Forms.CheckBox
    Friend WithEvents cmbConSenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
End Class
