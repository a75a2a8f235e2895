<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHOME_DatiGenerali_Strutture
   Inherits System.Windows.Forms.UserControl

   'UserControl overrides dispose to clean up the component list.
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrHOME_DatiGenerali_Strutture))
      Me.CtrSELEZIONE_Strutture1 = New Termolog.ctrSELEZIONE_Strutture()
      Me.SuspendLayout()
      '
      'CtrSELEZIONE_Strutture1
      '
      Me.CtrSELEZIONE_Strutture1.BackColor = System.Drawing.Color.White
      resources.ApplyResources(Me.CtrSELEZIONE_Strutture1, "CtrSELEZIONE_Strutture1")
      Me.CtrSELEZIONE_Strutture1.Name = "CtrSELEZIONE_Strutture1"
      '
      'ctrHOME_DatiGenerali_Strutture
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.White
      Me.Controls.Add(Me.CtrSELEZIONE_Strutture1)
      Me.Name = "ctrHOME_DatiGenerali_Strutture"
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents CtrSELEZIONE_Strutture1 As Termolog.ctrSELEZIONE_Strutture
End Class
