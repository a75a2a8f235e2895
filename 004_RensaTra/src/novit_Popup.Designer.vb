<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class novitàPopup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(novitàPopup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.llLink = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.lblTesto = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.llLink, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTesto, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'llLink
        '
        resources.ApplyResources(Me.llLink, "llLink")
        Me.TableLayoutPanel1.SetColumnSpan(Me.llLink, 2)
        Me.llLink.Name = "llLink"
        Me.llLink.TabStop = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.L_bianca
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.LightGray
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.ForeColor = System.Drawing.Color.Black
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingLeft = 5
        '
        'lblTesto
        '
        resources.ApplyResources(Me.lblTesto, "lblTesto")
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTesto, 2)
        Me.lblTesto.ForeColor = System.Drawing.Color.Black
        Me.lblTesto.Name = "lblTesto"
        Me.lblTesto.PaddingBottom = 3
        Me.lblTesto.PaddingLeft = 3
        Me.lblTesto.PaddingRight = 3
        Me.lblTesto.PaddingTop = 3
        '
        'novitàPopup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "novitàPopup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents llLink As LinkLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTesto As DevComponents.DotNetBar.LabelX
End Class
