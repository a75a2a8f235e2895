<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotificaVideoTutorial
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNotificaVideoTutorial))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.lblVideo = New DevComponents.DotNetBar.LabelX()
        Me.picTRM = New System.Windows.Forms.PictureBox()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.tbl.SuspendLayout()
        CType(Me.picTRM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblDescrizione, 1, 2)
        Me.tbl.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tbl.Controls.Add(Me.lblVideo, 1, 0)
        Me.tbl.Controls.Add(Me.picTRM, 0, 0)
        Me.tbl.Controls.Add(Me.btnOK, 1, 4)
        Me.tbl.Name = "tbl"
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Name = "lblDescrizione"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Name = "lblTitolo"
        '
        'lblVideo
        '
        resources.ApplyResources(Me.lblVideo, "lblVideo")
        '
        '
        '
        Me.lblVideo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblVideo.Name = "lblVideo"
        '
        'picTRM
        '
        resources.ApplyResources(Me.picTRM, "picTRM")
        Me.picTRM.Name = "picTRM"
        Me.tbl.SetRowSpan(Me.picTRM, 5)
        Me.picTRM.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmNotificaVideoTutorial
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNotificaVideoTutorial"
        Me.TopMost = True
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.picTRM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents lblVideo As DevComponents.DotNetBar.LabelX
    Private WithEvents picTRM As PictureBox
    Private WithEvents btnOK As DevComponents.DotNetBar.ButtonX
End Class
