Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrVerifica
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrVerifica))
      Me.tblCriterio = New System.Windows.Forms.TableLayoutPanel()
      Me.PicPallino = New System.Windows.Forms.PictureBox()
      Me.lblCodice = New DevComponents.DotNetBar.LabelX()
      Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
      Me.btnCalcola = New DevComponents.DotNetBar.ButtonX()
      Me.PicVerifica = New System.Windows.Forms.PictureBox()
      Me.PanelCuscino = New System.Windows.Forms.Panel()
      Me.PanelRiga = New System.Windows.Forms.Panel()
      Me.PanelErrori = New System.Windows.Forms.Panel()
      Me.tblCriterio.SuspendLayout()
      CType(Me.PicPallino, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.PicVerifica, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'tblCriterio
      '
      resources.ApplyResources(Me.tblCriterio, "tblCriterio")
      Me.tblCriterio.Controls.Add(Me.PicPallino, 0, 0)
      Me.tblCriterio.Controls.Add(Me.lblCodice, 1, 0)
      Me.tblCriterio.Controls.Add(Me.lblTitolo, 2, 0)
      Me.tblCriterio.Controls.Add(Me.btnCalcola, 3, 0)
      Me.tblCriterio.Controls.Add(Me.PicVerifica, 4, 0)
      Me.tblCriterio.Controls.Add(Me.PanelCuscino, 0, 1)
      Me.tblCriterio.Controls.Add(Me.PanelRiga, 0, 2)
      Me.tblCriterio.Controls.Add(Me.PanelErrori, 0, 3)
      Me.tblCriterio.Name = "tblCriterio"
      '
      'PicPallino
      '
      resources.ApplyResources(Me.PicPallino, "PicPallino")
      Me.PicPallino.Name = "PicPallino"
      Me.PicPallino.TabStop = False
      '
      'lblCodice
      '
      '
      '
      '
      Me.lblCodice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      resources.ApplyResources(Me.lblCodice, "lblCodice")
      Me.lblCodice.Name = "lblCodice"
      '
      'lblTitolo
      '
      '
      '
      '
      Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      resources.ApplyResources(Me.lblTitolo, "lblTitolo")
      Me.lblTitolo.Name = "lblTitolo"
      '
      'btnCalcola
      '
      Me.btnCalcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnCalcola.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
      resources.ApplyResources(Me.btnCalcola, "btnCalcola")
      Me.btnCalcola.Name = "btnCalcola"
      Me.btnCalcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
      '
      'PicVerifica
      '
      resources.ApplyResources(Me.PicVerifica, "PicVerifica")
      Me.PicVerifica.Name = "PicVerifica"
      Me.PicVerifica.TabStop = False
      '
      'PanelCuscino
      '
      Me.tblCriterio.SetColumnSpan(Me.PanelCuscino, 5)
      resources.ApplyResources(Me.PanelCuscino, "PanelCuscino")
      Me.PanelCuscino.Name = "PanelCuscino"
      '
      'PanelRiga
      '
      Me.tblCriterio.SetColumnSpan(Me.PanelRiga, 5)
      resources.ApplyResources(Me.PanelRiga, "PanelRiga")
      Me.PanelRiga.Name = "PanelRiga"
      '
      'PanelErrori
      '
      resources.ApplyResources(Me.PanelErrori, "PanelErrori")
      Me.PanelErrori.BackColor = System.Drawing.Color.WhiteSmoke
      Me.tblCriterio.SetColumnSpan(Me.PanelErrori, 5)
      Me.PanelErrori.Name = "PanelErrori"
      '
      'ctrVerifica
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.White
      Me.Controls.Add(Me.tblCriterio)
      Me.Name = "ctrVerifica"
      Me.tblCriterio.ResumeLayout(False)
      Me.tblCriterio.PerformLayout()
      CType(Me.PicPallino, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.PicVerifica, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
  Private WithEvents tblCriterio As System.Windows.Forms.TableLayoutPanel
  Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
  Private WithEvents lblCodice As DevComponents.DotNetBar.LabelX
  Private WithEvents btnCalcola As DevComponents.DotNetBar.ButtonX
  Private WithEvents PicPallino As System.Windows.Forms.PictureBox
  Private WithEvents PicVerifica As System.Windows.Forms.PictureBox
  Private WithEvents PanelErrori As System.Windows.Forms.Panel
  Private WithEvents PanelRiga As System.Windows.Forms.Panel
  Private WithEvents PanelCuscino As System.Windows.Forms.Panel

End Class
End Namespace
