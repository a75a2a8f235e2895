Namespace Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LogicalPictureBox
    Inherits System.Windows.Forms.UserControl

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicalPictureBox))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnImmagine_Seleziona = New System.Windows.Forms.ToolStripButton()
        Me.btnImmagine_Modifica = New System.Windows.Forms.ToolStripButton()
        Me.btnImmagine_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImmagine_Seleziona, Me.btnImmagine_Modifica, Me.btnImmagine_Elimina})
        Me.ToolStrip.Name = "ToolStrip"
        '
        'btnImmagine_Seleziona
        '
        Me.btnImmagine_Seleziona.AutoToolTip = False
        Me.btnImmagine_Seleziona.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnImmagine_Seleziona, "btnImmagine_Seleziona")
        Me.btnImmagine_Seleziona.Name = "btnImmagine_Seleziona"
        '
        'btnImmagine_Modifica
        '
        Me.btnImmagine_Modifica.AutoToolTip = False
        Me.btnImmagine_Modifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnImmagine_Modifica, "btnImmagine_Modifica")
        Me.btnImmagine_Modifica.Name = "btnImmagine_Modifica"
        '
        'btnImmagine_Elimina
        '
        Me.btnImmagine_Elimina.AutoToolTip = False
        Me.btnImmagine_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnImmagine_Elimina, "btnImmagine_Elimina")
        Me.btnImmagine_Elimina.Name = "btnImmagine_Elimina"
        '
        'PictureBox
        '
        Me.PictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox, "PictureBox")
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.TabStop = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "apri_16.png")
        Me.ImageList.Images.SetKeyName(1, "modifica_16.png")
        Me.ImageList.Images.SetKeyName(2, "elimina_16.png")
        '
        'LogicalPictureBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "LogicalPictureBox"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnImmagine_Seleziona As ToolStripButton
    Friend WithEvents btnImmagine_Modifica As ToolStripButton
    Friend WithEvents btnImmagine_Elimina As ToolStripButton
    Friend WithEvents PictureBox As PictureBox
    Friend WithEvents ImageList As ImageList
End Class
End Namespace
