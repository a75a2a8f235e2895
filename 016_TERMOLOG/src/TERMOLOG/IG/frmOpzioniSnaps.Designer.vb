Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOpzioniSnaps
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioniSnaps))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.chkOggetti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbAzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMagn = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVic = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDXF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkGriglia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkGuide = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOrto = New DevComponents.DotNetBar.Controls.CheckBoxX()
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
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'chkOggetti
        '
        resources.ApplyResources(Me.chkOggetti, "chkOggetti")
        '
        '
        '
        Me.chkOggetti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOggetti.Name = "chkOggetti"
        Me.chkOggetti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAzione
        '
        Me.cmbAzione.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbAzione, "cmbAzione")
        Me.cmbAzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAzione.ForeColor = System.Drawing.Color.Black
        Me.cmbAzione.FormattingEnabled = True
        Me.cmbAzione.Name = "cmbAzione"
        Me.cmbAzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkMagn, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel1, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.chkVic, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDXF, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOggetti, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGriglia, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAzione, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGuide, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOrto, 0, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'chkMagn
        '
        resources.ApplyResources(Me.chkMagn, "chkMagn")
        '
        '
        '
        Me.chkMagn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMagn.Name = "chkMagn"
        Me.chkMagn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkVic
        '
        resources.ApplyResources(Me.chkVic, "chkVic")
        '
        '
        '
        Me.chkVic.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVic.Name = "chkVic"
        Me.chkVic.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkDXF
        '
        resources.ApplyResources(Me.chkDXF, "chkDXF")
        '
        '
        '
        Me.chkDXF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDXF.Name = "chkDXF"
        Me.chkDXF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkGriglia
        '
        resources.ApplyResources(Me.chkGriglia, "chkGriglia")
        '
        '
        '
        Me.chkGriglia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGriglia.Name = "chkGriglia"
        Me.chkGriglia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkGuide
        '
        resources.ApplyResources(Me.chkGuide, "chkGuide")
        '
        '
        '
        Me.chkGuide.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGuide.Name = "chkGuide"
        Me.chkGuide.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkOrto
        '
        resources.ApplyResources(Me.chkOrto, "chkOrto")
        '
        '
        '
        Me.chkOrto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrto.Name = "chkOrto"
        Me.chkOrto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmOpzioniSnaps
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
        Me.Name = "frmOpzioniSnaps"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents chkOggetti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbAzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents chkGriglia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkMagn As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkVic As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDXF As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkOrto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkGuide As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
