Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScenario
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.chkSostGen = New System.Windows.Forms.CheckBox
        Me.chkIsol = New System.Windows.Forms.CheckBox
        Me.txtTf = New System.Windows.Forms.TextBox
        Me.txtDeltaT = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtIsol = New System.Windows.Forms.TextBox
        Me.PanelCambioGenDati = New System.Windows.Forms.FlowLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelIsolamentoDati = New System.Windows.Forms.FlowLayoutPanel
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX
        Me.PanelCambioGen = New System.Windows.Forms.Panel
        Me.PanelIsolamento = New System.Windows.Forms.Panel
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.LinkLabelRAD = New System.Windows.Forms.LinkLabel
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.cmbNuovaCaldaia = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.ComboItem4 = New DevComponents.Editors.ComboItem
        Me.ComboItem5 = New DevComponents.Editors.ComboItem
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCambioGenDati.SuspendLayout()
        Me.PanelIsolamentoDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(555, 413)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        '
        'chkSostGen
        '
        Me.chkSostGen.BackColor = System.Drawing.Color.Transparent
        Me.chkSostGen.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkSostGen.Location = New System.Drawing.Point(19, 49)
        Me.chkSostGen.Name = "chkSostGen"
        Me.chkSostGen.Size = New System.Drawing.Size(319, 25)
        Me.chkSostGen.TabIndex = 0
        Me.chkSostGen.Text = "Sostituisci il generatore"
        Me.chkSostGen.UseVisualStyleBackColor = False
        '
        'chkIsol
        '
        Me.chkIsol.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkIsol.Location = New System.Drawing.Point(377, 49)
        Me.chkIsol.Name = "chkIsol"
        Me.chkIsol.Size = New System.Drawing.Size(319, 23)
        Me.chkIsol.TabIndex = 2
        Me.chkIsol.Text = "Isola l'involucro dell'edificio"
        Me.chkIsol.UseVisualStyleBackColor = True
        '
        'txtTf
        '
        Me.txtTf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTf.Location = New System.Drawing.Point(73, 3)
        Me.txtTf.Name = "txtTf"
        Me.txtTf.Size = New System.Drawing.Size(47, 25)
        Me.txtTf.TabIndex = 0
        Me.txtTf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDeltaT
        '
        Me.txtDeltaT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDeltaT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDeltaT.Location = New System.Drawing.Point(157, 3)
        Me.txtDeltaT.Name = "txtDeltaT"
        Me.txtDeltaT.Size = New System.Drawing.Size(47, 25)
        Me.txtDeltaT.TabIndex = 1
        Me.txtDeltaT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(210, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 19)
        Me.Label8.TabIndex = 108
        Me.Label8.Text = "°C"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 19)
        Me.Label6.TabIndex = 106
        Me.Label6.Text = "Mandata"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 19)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Efficacia"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(118, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "%"
        '
        'txtIsol
        '
        Me.txtIsol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtIsol.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIsol.Location = New System.Drawing.Point(65, 3)
        Me.txtIsol.Name = "txtIsol"
        Me.txtIsol.Size = New System.Drawing.Size(47, 25)
        Me.txtIsol.TabIndex = 0
        Me.txtIsol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelCambioGenDati
        '
        Me.PanelCambioGenDati.AutoSize = True
        Me.PanelCambioGenDati.Controls.Add(Me.Label6)
        Me.PanelCambioGenDati.Controls.Add(Me.txtTf)
        Me.PanelCambioGenDati.Controls.Add(Me.Label3)
        Me.PanelCambioGenDati.Controls.Add(Me.txtDeltaT)
        Me.PanelCambioGenDati.Controls.Add(Me.Label8)
        Me.PanelCambioGenDati.Enabled = False
        Me.PanelCambioGenDati.Location = New System.Drawing.Point(19, 345)
        Me.PanelCambioGenDati.Name = "PanelCambioGenDati"
        Me.PanelCambioGenDati.Size = New System.Drawing.Size(319, 32)
        Me.PanelCambioGenDati.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(126, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 19)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "ΔT"
        '
        'PanelIsolamentoDati
        '
        Me.PanelIsolamentoDati.AutoSize = True
        Me.PanelIsolamentoDati.Controls.Add(Me.Label1)
        Me.PanelIsolamentoDati.Controls.Add(Me.txtIsol)
        Me.PanelIsolamentoDati.Controls.Add(Me.Label2)
        Me.PanelIsolamentoDati.Controls.Add(Me.ButtonX2)
        Me.PanelIsolamentoDati.Enabled = False
        Me.PanelIsolamentoDati.Location = New System.Drawing.Point(377, 306)
        Me.PanelIsolamentoDati.Name = "PanelIsolamentoDati"
        Me.PanelIsolamentoDati.Size = New System.Drawing.Size(319, 32)
        Me.PanelIsolamentoDati.TabIndex = 3
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX2.Image = My.Resources.Resources.gestione
        Me.ButtonX2.Location = New System.Drawing.Point(144, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(154, 26)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ButtonX2.TabIndex = 108
        Me.ButtonX2.Text = "Calcola l'efficacia"
        Me.ButtonX2.Tooltip = "Calcola l'efficiacia dell'intervento sull'involucro"
        '
        'PanelCambioGen
        '
        Me.PanelCambioGen.BackgroundImage = My.Resources.Resources.ristrutturazione_impianto
        Me.PanelCambioGen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelCambioGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelCambioGen.Location = New System.Drawing.Point(19, 126)
        Me.PanelCambioGen.Name = "PanelCambioGen"
        Me.PanelCambioGen.Size = New System.Drawing.Size(319, 174)
        Me.PanelCambioGen.TabIndex = 4
        '
        'PanelIsolamento
        '
        Me.PanelIsolamento.BackgroundImage = My.Resources.Resources.riqualificazione_involucro
        Me.PanelIsolamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelIsolamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIsolamento.Location = New System.Drawing.Point(377, 126)
        Me.PanelIsolamento.Name = "PanelIsolamento"
        Me.PanelIsolamento.Size = New System.Drawing.Size(319, 174)
        Me.PanelIsolamento.TabIndex = 4
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(19, 76)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(319, 46)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "L'impianto attuale funziona alla temperatura di {0}° con un salto di {1}°"
        Me.LabelX1.WordWrap = True
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(377, 76)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(319, 46)
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = "L'involucro disperde {0} W con un valore specifico di {1} W/m²"
        Me.LabelX2.WordWrap = True
        '
        'LinkLabelRAD
        '
        Me.LinkLabelRAD.AutoSize = True
        Me.LinkLabelRAD.Enabled = False
        Me.LinkLabelRAD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabelRAD.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelRAD.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelRAD.Location = New System.Drawing.Point(15, 390)
        Me.LinkLabelRAD.Name = "LinkLabelRAD"
        Me.LinkLabelRAD.Size = New System.Drawing.Size(272, 19)
        Me.LinkLabelRAD.TabIndex = 5
        Me.LinkLabelRAD.TabStop = True
        Me.LinkLabelRAD.Text = "Scopri come cambia l'efficienza dei radiatori"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX3.Location = New System.Drawing.Point(19, 14)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(319, 29)
        Me.LabelX3.TabIndex = 0
        Me.LabelX3.Text = "Intervento sul generatore"
        Me.LabelX3.WordWrap = True
        '
        'cmbNuovaCaldaia
        '
        Me.cmbNuovaCaldaia.DisplayMember = "Text"
        Me.cmbNuovaCaldaia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNuovaCaldaia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNuovaCaldaia.Enabled = False
        Me.cmbNuovaCaldaia.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbNuovaCaldaia.ForeColor = System.Drawing.Color.Black
        Me.cmbNuovaCaldaia.FormattingEnabled = True
        Me.cmbNuovaCaldaia.ItemHeight = 23
        Me.cmbNuovaCaldaia.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.cmbNuovaCaldaia.Location = New System.Drawing.Point(19, 306)
        Me.cmbNuovaCaldaia.Name = "cmbNuovaCaldaia"
        Me.cmbNuovaCaldaia.Size = New System.Drawing.Size(319, 29)
        Me.cmbNuovaCaldaia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.cmbNuovaCaldaia.TabIndex = 7
        Me.cmbNuovaCaldaia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbNuovaCaldaia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbNuovaCaldaia.WatermarkText = "seleziona il nuovo generatore..."
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.Text = "Caldaia a condensazione"
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.Text = "Pompa di calore"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.Text = "Pompa di calore geotermica"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.Text = "Teleriscaldamento"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.Text = "Caldaia a biomasse"
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX4.Location = New System.Drawing.Point(377, 14)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(319, 29)
        Me.LabelX4.TabIndex = 0
        Me.LabelX4.Text = "Intervento sull'involucro"
        Me.LabelX4.WordWrap = True
        '
        'frmScenario
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(713, 454)
        Me.Controls.Add(Me.cmbNuovaCaldaia)
        Me.Controls.Add(Me.LinkLabelRAD)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.LabelX4)
        Me.Controls.Add(Me.LabelX3)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.chkIsol)
        Me.Controls.Add(Me.chkSostGen)
        Me.Controls.Add(Me.PanelCambioGenDati)
        Me.Controls.Add(Me.PanelIsolamentoDati)
        Me.Controls.Add(Me.PanelIsolamento)
        Me.Controls.Add(Me.PanelCambioGen)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScenario"
        Me.Text = "Scenario di intervento: seleziona quali interventi vuoi fare"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCambioGenDati.ResumeLayout(False)
        Me.PanelCambioGenDati.PerformLayout()
        Me.PanelIsolamentoDati.ResumeLayout(False)
        Me.PanelIsolamentoDati.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkSostGen As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsol As System.Windows.Forms.CheckBox
    Friend WithEvents txtTf As System.Windows.Forms.TextBox
    Friend WithEvents txtDeltaT As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIsol As System.Windows.Forms.TextBox
    Friend WithEvents PanelCambioGenDati As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PanelIsolamentoDati As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PanelCambioGen As System.Windows.Forms.Panel
    Friend WithEvents PanelIsolamento As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LinkLabelRAD As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbNuovaCaldaia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX

End Class
End Namespace
