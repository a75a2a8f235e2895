<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SoloVerifiche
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SoloVerifiche))
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnVerif = New System.Windows.Forms.Button()
        Me.BtnCalcIntero = New System.Windows.Forms.Button()
        Me.Labelv = New System.Windows.Forms.Label()
        Me.Labelc = New System.Windows.Forms.Label()
        Me.PictureBoxv = New System.Windows.Forms.PictureBox()
        Me.PictureBoxc = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanelTop = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.PictureBoxv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Line1
        '
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'Line2
        '
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.Name = "Line2"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'btnVerif
        '
        Me.btnVerif.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnVerif, "btnVerif")
        Me.btnVerif.Name = "btnVerif"
        '
        'BtnCalcIntero
        '
        Me.BtnCalcIntero.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.BtnCalcIntero, "BtnCalcIntero")
        Me.BtnCalcIntero.Name = "BtnCalcIntero"
        '
        'Labelv
        '
        Me.Labelv.AutoEllipsis = True
        resources.ApplyResources(Me.Labelv, "Labelv")
        Me.Labelv.Name = "Labelv"
        '
        'Labelc
        '
        resources.ApplyResources(Me.Labelc, "Labelc")
        Me.Labelc.Name = "Labelc"
        '
        'PictureBoxv
        '
        Me.PictureBoxv.Image = My.Resources.verifica_32
        resources.ApplyResources(Me.PictureBoxv, "PictureBoxv")
        Me.PictureBoxv.Name = "PictureBoxv"
        Me.PictureBoxv.TabStop = False
        '
        'PictureBoxc
        '
        Me.PictureBoxc.Image = My.Resources.calcolo_32
        resources.ApplyResources(Me.PictureBoxc, "PictureBoxc")
        Me.PictureBoxc.Name = "PictureBoxc"
        Me.PictureBoxc.TabStop = False
        '
        'TableLayoutPanelTop
        '
        resources.ApplyResources(Me.TableLayoutPanelTop, "TableLayoutPanelTop")
        Me.TableLayoutPanelTop.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.cmbUI, 1, 0)
        Me.TableLayoutPanelTop.Name = "TableLayoutPanelTop"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Name = "LabelX1"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        '
        'frm_SoloVerifiche
        '
        Me.AcceptButton = Me.BtnCalcIntero
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TableLayoutPanelTop)
        Me.Controls.Add(Me.BtnCalcIntero)
        Me.Controls.Add(Me.btnVerif)
        Me.Controls.Add(Me.Labelc)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.PictureBoxc)
        Me.Controls.Add(Me.PictureBoxv)
        Me.Controls.Add(Me.Labelv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SoloVerifiche"
        CType(Me.PictureBoxv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelTop.ResumeLayout(False)
        Me.TableLayoutPanelTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanelTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Labelv As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents BtnCalcIntero As System.Windows.Forms.Button
    Friend WithEvents btnVerif As System.Windows.Forms.Button
    Friend WithEvents Labelc As System.Windows.Forms.Label
    Friend WithEvents PictureBoxv As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxc As System.Windows.Forms.PictureBox
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
End Class
