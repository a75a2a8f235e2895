<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrComboGeneratori
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbRisc_Idronico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmbRisc_Idronico, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(668, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmbRisc_Idronico
        '
        Me.cmbRisc_Idronico.DisplayMember = "Text"
        Me.cmbRisc_Idronico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbRisc_Idronico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Idronico.FormattingEnabled = True
        Me.cmbRisc_Idronico.ItemHeight = 19
        Me.cmbRisc_Idronico.Location = New System.Drawing.Point(3, 4)
        Me.cmbRisc_Idronico.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbRisc_Idronico.Name = "cmbRisc_Idronico"
        Me.cmbRisc_Idronico.Size = New System.Drawing.Size(630, 25)
        Me.cmbRisc_Idronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbRisc_Idronico.TabIndex = 0
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Brown
        Me.ButtonX1.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.punti
        Me.ButtonX1.Location = New System.Drawing.Point(639, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(26, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.ButtonX1.TabIndex = 1
        '
        'ctrComboGeneratori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrComboGeneratori"
        Me.Size = New System.Drawing.Size(668, 33)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmbRisc_Idronico As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
End Class
