Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrErrore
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrErrore))
      Me.tblErrore = New System.Windows.Forms.TableLayoutPanel()
      Me.PicWarning = New System.Windows.Forms.PictureBox()
      Me.lblErrore = New DevComponents.DotNetBar.LabelX()
      Me.LinkErrore = New System.Windows.Forms.LinkLabel()
      Me.tblErrore.SuspendLayout()
      CType(Me.PicWarning, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'tblErrore
      '
      resources.ApplyResources(Me.tblErrore, "tblErrore")
      Me.tblErrore.Controls.Add(Me.PicWarning, 0, 0)
      Me.tblErrore.Controls.Add(Me.lblErrore, 1, 0)
      Me.tblErrore.Controls.Add(Me.LinkErrore, 2, 0)
      Me.tblErrore.Name = "tblErrore"
      '
      'PicWarning
      '
      resources.ApplyResources(Me.PicWarning, "PicWarning")
      Me.PicWarning.Name = "PicWarning"
      Me.PicWarning.TabStop = False
      '
      'lblErrore
      '
      resources.ApplyResources(Me.lblErrore, "lblErrore")
      '
      '
      '
      Me.lblErrore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.lblErrore.Name = "lblErrore"
      '
      'LinkErrore
      '
      Me.LinkErrore.ActiveLinkColor = System.Drawing.Color.Black
      resources.ApplyResources(Me.LinkErrore, "LinkErrore")
      Me.LinkErrore.Cursor = System.Windows.Forms.Cursors.Hand
      Me.LinkErrore.LinkColor = System.Drawing.Color.Black
      Me.LinkErrore.Name = "LinkErrore"
      Me.LinkErrore.TabStop = True
      '
      'ctrErrore
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.Transparent
      Me.Controls.Add(Me.tblErrore)
      Me.Name = "ctrErrore"
      Me.tblErrore.ResumeLayout(False)
      Me.tblErrore.PerformLayout()
      CType(Me.PicWarning, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Private WithEvents tblErrore As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PicWarning As System.Windows.Forms.PictureBox
    Private WithEvents lblErrore As DevComponents.DotNetBar.LabelX
    Private WithEvents LinkErrore As System.Windows.Forms.LinkLabel

End Class
End Namespace
