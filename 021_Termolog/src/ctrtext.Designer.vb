<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrtext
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrtext))
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.Txtbox = New System.Windows.Forms.TextBox()
        Me.btnarchivio = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'Txtbox
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Txtbox, 2)
        resources.ApplyResources(Me.Txtbox, "Txtbox")
        Me.Txtbox.Name = "Txtbox"
        '
        'btnarchivio
        '
        resources.ApplyResources(Me.btnarchivio, "btnarchivio")
        Me.btnarchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnarchivio.Image = My.Resources.Resources.search_glyph
        Me.btnarchivio.Name = "btnarchivio"
        Me.btnarchivio.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnarchivio, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtbox, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ctrtext
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrtext"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitolo As Label
    Friend WithEvents Txtbox As TextBox
    Friend WithEvents btnarchivio As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
