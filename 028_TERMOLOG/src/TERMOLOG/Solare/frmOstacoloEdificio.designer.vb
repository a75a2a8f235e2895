Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOstacoloEdificio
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.txtTeta = New System.Windows.Forms.TextBox()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ColorCombControl1 = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.chkDescVisibile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Slider1 = New DevComponents.DotNetBar.Controls.Slider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(328, 286)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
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
        'txtDescrizione
        '
        Me.txtDescrizione.AutoCompleteCustomSource.AddRange(New String() {"Albero", "Edificio", "Palazzo", "Palazzina", "Montagna", "Muro"})
        Me.txtDescrizione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDescrizione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.Location = New System.Drawing.Point(172, 23)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(281, 25)
        Me.txtDescrizione.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, "Descrizione facoltativa")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(21, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 19)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Descrizione"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(21, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 19)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Altezza relativa"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(252, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 19)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "m"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(21, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 19)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Larghezza"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(252, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 19)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "m"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(21, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 19)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Angolo con il sud"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(252, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 19)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "°"
        '
        'txtH
        '
        Me.txtH.AutoCompleteCustomSource.AddRange(New String() {"Albero", "Edificio", "Palazzo", "Palazzina", "Montagna", "Muro"})
        Me.txtH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtH.Location = New System.Drawing.Point(172, 54)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(74, 25)
        Me.txtH.TabIndex = 2
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtH, "Altezza relativa dell'ostacolo rispetto al pannello")
        '
        'txtL
        '
        Me.txtL.AutoCompleteCustomSource.AddRange(New String() {"Albero", "Edificio", "Palazzo", "Palazzina", "Montagna", "Muro"})
        Me.txtL.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtL.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtL.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtL.Location = New System.Drawing.Point(172, 116)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(74, 25)
        Me.txtL.TabIndex = 4
        Me.txtL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtL, "Larghezza dell'edificio vista dal pannello")
        '
        'txtTeta
        '
        Me.txtTeta.AutoCompleteCustomSource.AddRange(New String() {"Albero", "Edificio", "Palazzo", "Palazzina", "Montagna", "Muro"})
        Me.txtTeta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTeta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTeta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTeta.Location = New System.Drawing.Point(172, 147)
        Me.txtTeta.Name = "txtTeta"
        Me.txtTeta.Size = New System.Drawing.Size(74, 25)
        Me.txtTeta.TabIndex = 5
        Me.txtTeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTeta, "Angolo dell'ostacolo visto dal pannello rispetto al sud")
        '
        'txtD
        '
        Me.txtD.AutoCompleteCustomSource.AddRange(New String() {"Albero", "Edificio", "Palazzo", "Palazzina", "Montagna", "Muro"})
        Me.txtD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtD.Location = New System.Drawing.Point(172, 85)
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(74, 25)
        Me.txtD.TabIndex = 3
        Me.txtD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtD, "Distanza media dal pannello")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(21, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 19)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Distanza media"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(252, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 19)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "m"
        '
        'ColorCombControl1
        '
        Me.ColorCombControl1.Location = New System.Drawing.Point(279, 54)
        Me.ColorCombControl1.Name = "ColorCombControl1"
        Me.ColorCombControl1.Size = New System.Drawing.Size(151, 119)
        Me.ColorCombControl1.TabIndex = 6
        Me.ColorCombControl1.Text = "ColorCombControl1"
        Me.ToolTip1.SetToolTip(Me.ColorCombControl1, "Colore di riempimento dell'ostacolo")
        '
        'chkDescVisibile
        '
        Me.chkDescVisibile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDescVisibile.CheckBoxImageChecked = My.Resources.Resources.seleziona
        Me.chkDescVisibile.CheckBoxImageUnChecked = My.Resources.Resources.seleziona
        Me.chkDescVisibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkDescVisibile.Location = New System.Drawing.Point(148, 25)
        Me.chkDescVisibile.Name = "chkDescVisibile"
        Me.chkDescVisibile.Size = New System.Drawing.Size(18, 21)
        Me.chkDescVisibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkDescVisibile.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.chkDescVisibile, "Mostra/nasconde la descrizione")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(168, 176)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(141, 19)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Positivo verso OVEST"
        '
        'Slider1
        '
        Me.Slider1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider1.DecreaseTooltip = "Aumenta trasparenza"
        Me.Slider1.IncreaseTooltip = "Diminuisci trasparenza"
        Me.Slider1.LabelVisible = False
        Me.Slider1.LabelWidth = 50
        Me.Slider1.Location = New System.Drawing.Point(436, 54)
        Me.Slider1.Minimum = 1
        Me.Slider1.Name = "Slider1"
        Me.Slider1.Size = New System.Drawing.Size(31, 138)
        Me.Slider1.SliderOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.Slider1.Step = 5
        Me.Slider1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Slider1.TabIndex = 7
        Me.Slider1.Text = "Opacità"
        Me.Slider1.TrackMarker = False
        Me.Slider1.Value = 0
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(17, 206)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(436, 44)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "L'angolo con il sud è l'angolo rispetto al Sud del punto medio preso all'interno d" &
    "ell'ostacolo"
        '
        'frmOstacoloEdificio
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(486, 327)
        Me.Controls.Add(Me.Slider1)
        Me.Controls.Add(Me.chkDescVisibile)
        Me.Controls.Add(Me.ColorCombControl1)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtTeta)
        Me.Controls.Add(Me.txtL)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.txtH)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOstacoloEdificio"
        Me.Text = "Edificio ombreggiante"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.TextBox
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents txtTeta As System.Windows.Forms.TextBox
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ColorCombControl1 As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Friend WithEvents chkDescVisibile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Slider1 As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label11 As Label
End Class
End Namespace
