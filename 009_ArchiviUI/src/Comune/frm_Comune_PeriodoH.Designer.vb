Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Comune_PeriodoH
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Comune_PeriodoH))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbAccensione_Mese = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbAccensione_Giorno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSpegnimento_Mese = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSpegnimento_Giorno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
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
        'cmbAccensione_Mese
        '
        resources.ApplyResources(Me.cmbAccensione_Mese, "cmbAccensione_Mese")
        Me.cmbAccensione_Mese.DisplayMember = "Text"
        Me.cmbAccensione_Mese.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccensione_Mese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccensione_Mese.ForeColor = System.Drawing.Color.Black
        Me.cmbAccensione_Mese.FormattingEnabled = True
        Me.cmbAccensione_Mese.Name = "cmbAccensione_Mese"
        Me.cmbAccensione_Mese.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAccensione_Mese, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAccensione_Giorno, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSpegnimento_Mese, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSpegnimento_Giorno, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'cmbAccensione_Giorno
        '
        resources.ApplyResources(Me.cmbAccensione_Giorno, "cmbAccensione_Giorno")
        Me.cmbAccensione_Giorno.DisplayMember = "Text"
        Me.cmbAccensione_Giorno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccensione_Giorno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccensione_Giorno.ForeColor = System.Drawing.Color.Black
        Me.cmbAccensione_Giorno.FormattingEnabled = True
        Me.cmbAccensione_Giorno.Name = "cmbAccensione_Giorno"
        Me.cmbAccensione_Giorno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbSpegnimento_Mese
        '
        resources.ApplyResources(Me.cmbSpegnimento_Mese, "cmbSpegnimento_Mese")
        Me.cmbSpegnimento_Mese.DisplayMember = "Text"
        Me.cmbSpegnimento_Mese.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpegnimento_Mese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpegnimento_Mese.ForeColor = System.Drawing.Color.Black
        Me.cmbSpegnimento_Mese.FormattingEnabled = True
        Me.cmbSpegnimento_Mese.Name = "cmbSpegnimento_Mese"
        Me.cmbSpegnimento_Mese.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbSpegnimento_Giorno
        '
        resources.ApplyResources(Me.cmbSpegnimento_Giorno, "cmbSpegnimento_Giorno")
        Me.cmbSpegnimento_Giorno.DisplayMember = "Text"
        Me.cmbSpegnimento_Giorno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpegnimento_Giorno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpegnimento_Giorno.ForeColor = System.Drawing.Color.Black
        Me.cmbSpegnimento_Giorno.FormattingEnabled = True
        Me.cmbSpegnimento_Giorno.Name = "cmbSpegnimento_Giorno"
        Me.cmbSpegnimento_Giorno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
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
        'frm_Comune_PeriodoH
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Comune_PeriodoH"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbAccensione_Mese As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbAccensione_Giorno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpegnimento_Mese As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSpegnimento_Giorno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
