Namespace Paragrafo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class FormEditParagrafo
    Inherits System.Windows.Forms.Form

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
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditParagrafo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLink = New RensaTra.Controlli.LogicalTextBox()
        Me.btnAvvia = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.txtLunga = New RensaTra.Controlli.LogicalTextBox()
        Me.txtBreve = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPath = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtLink)
        Me.GroupBox1.Controls.Add(Me.btnAvvia)
        Me.GroupBox1.Controls.Add(Me.btnSfoglia)
        Me.GroupBox1.Controls.Add(Me.txtLunga)
        Me.GroupBox1.Controls.Add(Me.txtBreve)
        Me.GroupBox1.Controls.Add(Me.txtPath)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, resources.GetString("DateTimePicker1.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'txtLink
        '
        resources.ApplyResources(Me.txtLink, "txtLink")
        Me.txtLink.AllowDrop = True
        Me.txtLink.IsRequired = True
        Me.txtLink.Name = "txtLink"
        Me.txtLink.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtLink.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtLink.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtLink, resources.GetString("txtLink.ToolTip"))
        Me.txtLink.ValoreMaxValidazione = 0R
        Me.txtLink.ValoreMinValidazione = 0R
        '
        'btnAvvia
        '
        resources.ApplyResources(Me.btnAvvia, "btnAvvia")
        Me.btnAvvia.ImageList = Me.ImageList
        Me.btnAvvia.Name = "btnAvvia"
        Me.ToolTip1.SetToolTip(Me.btnAvvia, resources.GetString("btnAvvia.ToolTip"))
        Me.btnAvvia.UseVisualStyleBackColor = True
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "apri_16.png")
        Me.ImageList.Images.SetKeyName(1, "template.png")
        '
        'btnSfoglia
        '
        resources.ApplyResources(Me.btnSfoglia, "btnSfoglia")
        Me.btnSfoglia.ImageList = Me.ImageList
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.ToolTip1.SetToolTip(Me.btnSfoglia, resources.GetString("btnSfoglia.ToolTip"))
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'txtLunga
        '
        resources.ApplyResources(Me.txtLunga, "txtLunga")
        Me.txtLunga.AllowDrop = True
        Me.txtLunga.IsRequired = True
        Me.txtLunga.Name = "txtLunga"
        Me.txtLunga.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtLunga.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtLunga.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtLunga, resources.GetString("txtLunga.ToolTip"))
        Me.txtLunga.ValoreMaxValidazione = 0R
        Me.txtLunga.ValoreMinValidazione = 0R
        '
        'txtBreve
        '
        resources.ApplyResources(Me.txtBreve, "txtBreve")
        Me.txtBreve.AllowDrop = True
        Me.txtBreve.IsRequired = True
        Me.txtBreve.Name = "txtBreve"
        Me.txtBreve.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtBreve.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtBreve.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtBreve, resources.GetString("txtBreve.ToolTip"))
        Me.txtBreve.ValoreMaxValidazione = 0R
        Me.txtBreve.ValoreMinValidazione = 0R
        '
        'txtPath
        '
        resources.ApplyResources(Me.txtPath, "txtPath")
        Me.txtPath.AllowDrop = True
        Me.txtPath.IsRequired = True
        Me.txtPath.Name = "txtPath"
        Me.txtPath.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtPath.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPath.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtPath, resources.GetString("txtPath.ToolTip"))
        Me.txtPath.ValoreMaxValidazione = 0R
        Me.txtPath.ValoreMinValidazione = 0R
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        Me.ToolTip1.SetToolTip(Me.OK_Button, resources.GetString("OK_Button.ToolTip"))
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, resources.GetString("Cancel_Button.ToolTip"))
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'FormEditParagrafo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEditParagrafo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLink As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents btnAvvia As System.Windows.Forms.Button
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Public WithEvents txtLunga As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtBreve As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtPath As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList As System.Windows.Forms.ImageList

End Class
End Namespace
