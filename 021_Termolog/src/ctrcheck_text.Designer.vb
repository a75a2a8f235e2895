<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrcheck_text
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrcheck_text))
        Me.chkboxTitolo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnarchivio = New System.Windows.Forms.Button()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.txtbox = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkboxTitolo
        '
        '
        '
        '
        Me.chkboxTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkboxTitolo, 2)
        resources.ApplyResources(Me.chkboxTitolo, "chkboxTitolo")
        Me.chkboxTitolo.Name = "chkboxTitolo"
        Me.chkboxTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnarchivio
        '
        resources.ApplyResources(Me.btnarchivio, "btnarchivio")
        Me.btnarchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnarchivio.Image = My.Resources.Resources.search_glyph
        Me.btnarchivio.Name = "btnarchivio"
        Me.btnarchivio.UseVisualStyleBackColor = True
        '
        'lblinfo
        '
        resources.ApplyResources(Me.lblinfo, "lblinfo")
        Me.lblinfo.Name = "lblinfo"
        '
        'txtbox
        '
        resources.ApplyResources(Me.txtbox, "txtbox")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox, 2)
        Me.txtbox.Name = "txtbox"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.chkboxTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblinfo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnarchivio, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ctrcheck_text
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrcheck_text"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkboxTitolo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnarchivio As Button
    Friend WithEvents lblinfo As Label
    Friend WithEvents txtbox As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
