Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImporta_Cosa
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
    'Non modificarla mai utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnImmagine = New DevComponents.DotNetBar.ButtonX()
        Me.btngbXML = New DevComponents.DotNetBar.ButtonX()
        Me.btnIFC = New DevComponents.DotNetBar.ButtonX()
        Me.btnPDF = New DevComponents.DotNetBar.ButtonX()
        Me.btnDWG = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(125, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 21)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Scegli il tipo di sfondo"
        '
        'btnImmagine
        '
        Me.btnImmagine.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImmagine.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnImmagine.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImmagine.FocusCuesEnabled = False
        Me.btnImmagine.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnImmagine.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnImmagine.HoverImage = My.Resources.Resources.immagine_over
        Me.btnImmagine.Image = My.Resources.Resources.immagine
        Me.btnImmagine.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImmagine.Location = New System.Drawing.Point(283, 181)
        Me.btnImmagine.Name = "btnImmagine"
        Me.btnImmagine.Size = New System.Drawing.Size(120, 110)
        Me.btnImmagine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnImmagine.TabIndex = 18
        Me.btnImmagine.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnImmagine.Tooltip = "Importa un'immagine come sfondo"
        '
        'btngbXML
        '
        Me.btngbXML.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btngbXML.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btngbXML.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btngbXML.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btngbXML.FocusCuesEnabled = False
        Me.btngbXML.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btngbXML.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btngbXML.HoverImage = My.Resources.Resources.gbxml_over
        Me.btngbXML.Image = My.Resources.Resources.gbxml
        Me.btngbXML.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btngbXML.Location = New System.Drawing.Point(152, 181)
        Me.btngbXML.Name = "btngbXML"
        Me.btngbXML.Size = New System.Drawing.Size(120, 110)
        Me.btngbXML.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btngbXML.TabIndex = 17
        Me.btngbXML.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btngbXML.Tooltip = "Importa le strutture da un file gbXML"
        '
        'btnIFC
        '
        Me.btnIFC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIFC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnIFC.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnIFC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIFC.FocusCuesEnabled = False
        Me.btnIFC.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnIFC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnIFC.HoverImage = My.Resources.Resources.ifc_over
        Me.btnIFC.Image = My.Resources.Resources.ifc
        Me.btnIFC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnIFC.Location = New System.Drawing.Point(22, 181)
        Me.btnIFC.Name = "btnIFC"
        Me.btnIFC.Size = New System.Drawing.Size(120, 110)
        Me.btnIFC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnIFC.TabIndex = 16
        Me.btnIFC.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnIFC.Tooltip = "Importa le strutture da un file IFC"
        '
        'btnPDF
        '
        Me.btnPDF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPDF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPDF.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPDF.FocusCuesEnabled = False
        Me.btnPDF.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnPDF.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnPDF.HoverImage = My.Resources.Resources.pdf_over
        Me.btnPDF.Image = My.Resources.Resources.pdf
        Me.btnPDF.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPDF.Location = New System.Drawing.Point(219, 59)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(120, 110)
        Me.btnPDF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPDF.TabIndex = 15
        Me.btnPDF.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnPDF.Tooltip = "Importa uno sfondo da un'immagine contenuta in un documento PDF"
        '
        'btnDWG
        '
        Me.btnDWG.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDWG.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDWG.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDWG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDWG.FocusCuesEnabled = False
        Me.btnDWG.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnDWG.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnDWG.HoverImage = My.Resources.Resources.dxf_dwg_over
        Me.btnDWG.Image = My.Resources.Resources.dxf_dwg_
        Me.btnDWG.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDWG.Location = New System.Drawing.Point(82, 59)
        Me.btnDWG.Name = "btnDWG"
        Me.btnDWG.Size = New System.Drawing.Size(120, 110)
        Me.btnDWG.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDWG.TabIndex = 14
        Me.btnDWG.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnDWG.Tooltip = "Importa un file CAD in formato DXF o DWG"
        '
        'frmImporta_Cosa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(424, 306)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnImmagine)
        Me.Controls.Add(Me.btngbXML)
        Me.Controls.Add(Me.btnIFC)
        Me.Controls.Add(Me.btnPDF)
        Me.Controls.Add(Me.btnDWG)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImporta_Cosa"
        Me.Text = "Scegli quale tipo di sfondo importare"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnImmagine As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btngbXML As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIFC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPDF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDWG As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
