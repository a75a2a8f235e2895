Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCaricoElettricoGiornata_Phv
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCaricoElettricoGiornata_Phv))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtS = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelConvenevlarix = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCaricoSpecifico = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelDettagliato = New System.Windows.Forms.Panel()
        Me.ListView = New System.Windows.Forms.ListView()
        Me.LinkElimina = New System.Windows.Forms.LinkLabel()
        Me.LinkModifica = New System.Windows.Forms.LinkLabel()
        Me.LinkAggiungi = New System.Windows.Forms.LinkLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTotale = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout
        Me.PanelConvenevlarix.SuspendLayout
        Me.PanelDettagliato.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.TabPage2.SuspendLayout
        Me.SuspendLayout
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtS
        '
        resources.ApplyResources(Me.txtS, "txtS")
        Me.txtS.Name = "txtS"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        'PanelConvenevlarix
        '
        Me.PanelConvenevlarix.Controls.Add(Me.Label8)
        Me.PanelConvenevlarix.Controls.Add(Me.txtCaricoSpecifico)
        Me.PanelConvenevlarix.Controls.Add(Me.Label6)
        Me.PanelConvenevlarix.Controls.Add(Me.Label7)
        Me.PanelConvenevlarix.Controls.Add(Me.txtS)
        Me.PanelConvenevlarix.Controls.Add(Me.Label2)
        Me.PanelConvenevlarix.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelConvenevlarix, "PanelConvenevlarix")
        Me.PanelConvenevlarix.Name = "PanelConvenevlarix"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'txtCaricoSpecifico
        '
        resources.ApplyResources(Me.txtCaricoSpecifico, "txtCaricoSpecifico")
        Me.txtCaricoSpecifico.Name = "txtCaricoSpecifico"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PanelDettagliato
        '
        Me.PanelDettagliato.Controls.Add(Me.ListView)
        Me.PanelDettagliato.Controls.Add(Me.LinkElimina)
        Me.PanelDettagliato.Controls.Add(Me.LinkModifica)
        Me.PanelDettagliato.Controls.Add(Me.LinkAggiungi)
        resources.ApplyResources(Me.PanelDettagliato, "PanelDettagliato")
        Me.PanelDettagliato.Name = "PanelDettagliato"
        '
        'ListView
        '
        resources.ApplyResources(Me.ListView, "ListView")
        Me.ListView.GridLines = true
        Me.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView.HideSelection = false
        Me.ListView.Name = "ListView"
        Me.ListView.UseCompatibleStateImageBehavior = false
        '
        'LinkElimina
        '
        resources.ApplyResources(Me.LinkElimina, "LinkElimina")
        Me.LinkElimina.LinkColor = System.Drawing.Color.Black
        Me.LinkElimina.Name = "LinkElimina"
        Me.LinkElimina.TabStop = true
        '
        'LinkModifica
        '
        resources.ApplyResources(Me.LinkModifica, "LinkModifica")
        Me.LinkModifica.LinkColor = System.Drawing.Color.Black
        Me.LinkModifica.Name = "LinkModifica"
        Me.LinkModifica.TabStop = true
        '
        'LinkAggiungi
        '
        resources.ApplyResources(Me.LinkAggiungi, "LinkAggiungi")
        Me.LinkAggiungi.LinkColor = System.Drawing.Color.Black
        Me.LinkAggiungi.Name = "LinkAggiungi"
        Me.LinkAggiungi.TabStop = true
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PanelConvenevlarix)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PanelDettagliato)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label3.Name = "Label3"
        '
        'txtTotale
        '
        resources.ApplyResources(Me.txtTotale, "txtTotale")
        Me.txtTotale.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTotale.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtTotale.Name = "txtTotale"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = true
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2"), resources.GetString("ComboBox1.Items3"), resources.GetString("ComboBox1.Items4"), resources.GetString("ComboBox1.Items5"), resources.GetString("ComboBox1.Items6"), resources.GetString("ComboBox1.Items7"), resources.GetString("ComboBox1.Items8"), resources.GetString("ComboBox1.Items9"), resources.GetString("ComboBox1.Items10"), resources.GetString("ComboBox1.Items11")})
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = true
        '
        'frmCaricoElettricoGiornata_Phv
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTotale)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmCaricoElettricoGiornata_Phv"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.PanelConvenevlarix.ResumeLayout(false)
        Me.PanelConvenevlarix.PerformLayout
        Me.PanelDettagliato.ResumeLayout(false)
        Me.PanelDettagliato.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage2.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents txtS As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents PanelConvenevlarix As Panel
    Friend WithEvents PanelDettagliato As Panel
    Friend WithEvents LinkElimina As LinkLabel
    Friend WithEvents LinkModifica As LinkLabel
    Friend WithEvents LinkAggiungi As LinkLabel
    Friend WithEvents ListView As ListView
    Friend WithEvents txtCaricoSpecifico As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTotale As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBox1 As CheckBox
End Class
End Namespace
