<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDocs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDocs))
        Me.PanelDocumenti = New System.Windows.Forms.Panel()
        Me.btnsEdit = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnsDelete = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnsAdd = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.lstDocs = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripDocumenti = New System.Windows.Forms.ToolStrip()
        Me.btnDocNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnDocModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnDocElimina = New System.Windows.Forms.ToolStripButton()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.PanelDocumenti.SuspendLayout()
        Me.ToolStripDocumenti.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDocumenti
        '
        Me.PanelDocumenti.Controls.Add(Me.btnsEdit)
        Me.PanelDocumenti.Controls.Add(Me.btnsDelete)
        Me.PanelDocumenti.Controls.Add(Me.btnsAdd)
        Me.PanelDocumenti.Controls.Add(Me.lstDocs)
        Me.PanelDocumenti.Controls.Add(Me.ToolStripDocumenti)
        resources.ApplyResources(Me.PanelDocumenti, "PanelDocumenti")
        Me.PanelDocumenti.Name = "PanelDocumenti"
        '
        'btnsEdit
        '
        resources.ApplyResources(Me.btnsEdit, "btnsEdit")
        Me.btnsEdit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnsEdit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnsEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.btnsEdit.Name = "btnsEdit"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnsEdit, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("btnsEdit.SuperTooltip"), resources.GetString("btnsEdit.SuperTooltip1"), resources.GetString("btnsEdit.SuperTooltip2"), CType(resources.GetObject("btnsEdit.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("btnsEdit.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("btnsEdit.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.btnsEdit.Symbol = "57680"
        Me.btnsEdit.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnsDelete
        '
        resources.ApplyResources(Me.btnsDelete, "btnsDelete")
        Me.btnsDelete.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnsDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnsDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.btnsDelete.Name = "btnsDelete"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnsDelete, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("btnsDelete.SuperTooltip"), resources.GetString("btnsDelete.SuperTooltip1"), resources.GetString("btnsDelete.SuperTooltip2"), CType(resources.GetObject("btnsDelete.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("btnsDelete.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("btnsDelete.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.btnsDelete.Symbol = "57676"
        Me.btnsDelete.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnsAdd
        '
        resources.ApplyResources(Me.btnsAdd, "btnsAdd")
        Me.btnsAdd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnsAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnsAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.btnsAdd.Name = "btnsAdd"
        Me.SuperTooltip1.SetSuperTooltip(Me.btnsAdd, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("btnsAdd.SuperTooltip"), resources.GetString("btnsAdd.SuperTooltip1"), resources.GetString("btnsAdd.SuperTooltip2"), CType(resources.GetObject("btnsAdd.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("btnsAdd.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("btnsAdd.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.btnsAdd.Symbol = "57669"
        Me.btnsAdd.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'lstDocs
        '
        Me.lstDocs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        resources.ApplyResources(Me.lstDocs, "lstDocs")
        Me.lstDocs.FullRowSelect = True
        Me.lstDocs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDocs.HideSelection = False
        Me.lstDocs.Name = "lstDocs"
        Me.lstDocs.ShowGroups = False
        Me.SuperTooltip1.SetSuperTooltip(Me.lstDocs, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("lstDocs.SuperTooltip"), resources.GetString("lstDocs.SuperTooltip1"), resources.GetString("lstDocs.SuperTooltip2"), CType(resources.GetObject("lstDocs.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("lstDocs.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("lstDocs.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.lstDocs.UseCompatibleStateImageBehavior = False
        Me.lstDocs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ToolStripDocumenti
        '
        resources.ApplyResources(Me.ToolStripDocumenti, "ToolStripDocumenti")
        Me.ToolStripDocumenti.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDocumenti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocNuovo, Me.btnDocModifica, Me.btnDocElimina})
        Me.ToolStripDocumenti.Name = "ToolStripDocumenti"
        '
        'btnDocNuovo
        '
        Me.btnDocNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocNuovo.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aggiungi_16
        resources.ApplyResources(Me.btnDocNuovo, "btnDocNuovo")
        Me.btnDocNuovo.Name = "btnDocNuovo"
        '
        'btnDocModifica
        '
        Me.btnDocModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDocModifica, "btnDocModifica")
        Me.btnDocModifica.Name = "btnDocModifica"
        '
        'btnDocElimina
        '
        Me.btnDocElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDocElimina, "btnDocElimina")
        Me.btnDocElimina.Name = "btnDocElimina"
        '
        'SuperTooltip1
        '
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        '
        'ctrDocs
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDocumenti)
        Me.Name = "ctrDocs"
        Me.PanelDocumenti.ResumeLayout(False)
        Me.PanelDocumenti.PerformLayout()
        Me.ToolStripDocumenti.ResumeLayout(False)
        Me.ToolStripDocumenti.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelDocumenti As System.Windows.Forms.Panel
    Friend WithEvents lstDocs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripDocumenti As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnsAdd As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnsEdit As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnsDelete As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

End Class
