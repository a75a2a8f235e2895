Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Calcola_Zona_Vento
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Calcola_Zona_Vento))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmbDistanzaMare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAltitudine = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRegioneVento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.BackColor = System.Drawing.Color.White
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmbDistanzaMare
        '
        resources.ApplyResources(Me.cmbDistanzaMare, "cmbDistanzaMare")
        Me.cmbDistanzaMare.DisplayMember = "Text"
        Me.cmbDistanzaMare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistanzaMare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistanzaMare.ForeColor = System.Drawing.Color.Black
        Me.cmbDistanzaMare.FormattingEnabled = True
        Me.cmbDistanzaMare.Name = "cmbDistanzaMare"
        Me.cmbDistanzaMare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAltitudine
        '
        resources.ApplyResources(Me.cmbAltitudine, "cmbAltitudine")
        Me.cmbAltitudine.DisplayMember = "Text"
        Me.cmbAltitudine.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAltitudine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAltitudine.ForeColor = System.Drawing.Color.Black
        Me.cmbAltitudine.FormattingEnabled = True
        Me.cmbAltitudine.Name = "cmbAltitudine"
        Me.cmbAltitudine.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbRegioneVento
        '
        resources.ApplyResources(Me.cmbRegioneVento, "cmbRegioneVento")
        Me.cmbRegioneVento.DisplayMember = "Text"
        Me.cmbRegioneVento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegioneVento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegioneVento.ForeColor = System.Drawing.Color.Black
        Me.cmbRegioneVento.FormattingEnabled = True
        Me.cmbRegioneVento.Name = "cmbRegioneVento"
        Me.cmbRegioneVento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frm_Calcola_Zona_Vento
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbDistanzaMare)
        Me.Controls.Add(Me.cmbAltitudine)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmbRegioneVento)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Calcola_Zona_Vento"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmbDistanzaMare As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAltitudine As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbRegioneVento As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
