<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImmaginiPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImmaginiPDF))
        Me.ItemPanelImmagini = New DevComponents.DotNetBar.ItemPanel()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.btnZoomMeno = New DevComponents.DotNetBar.ButtonX()
        Me.btnZoomPiu = New DevComponents.DotNetBar.ButtonX()
        Me.PanelImmagini = New System.Windows.Forms.Panel()
        Me.tblImporta = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressImporta = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.PanelToolbar.SuspendLayout()
        Me.PanelImmagini.SuspendLayout()
        Me.tblImporta.SuspendLayout()
        Me.SuspendLayout()
        '
        'ItemPanelImmagini
        '
        resources.ApplyResources(Me.ItemPanelImmagini, "ItemPanelImmagini")
        '
        '
        '
        Me.ItemPanelImmagini.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanelImmagini.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelImmagini.ContainerControlProcessDialogKey = True
        Me.ItemPanelImmagini.DragDropSupport = True
        Me.ItemPanelImmagini.ItemSpacing = 5
        Me.ItemPanelImmagini.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelImmagini.MultiLine = True
        Me.ItemPanelImmagini.Name = "ItemPanelImmagini"
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Controls.Add(Me.btnZoomMeno)
        Me.PanelToolbar.Controls.Add(Me.btnZoomPiu)
        resources.ApplyResources(Me.PanelToolbar, "PanelToolbar")
        Me.PanelToolbar.Name = "PanelToolbar"
        '
        'btnZoomMeno
        '
        Me.btnZoomMeno.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoomMeno.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnZoomMeno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZoomMeno, "btnZoomMeno")
        Me.btnZoomMeno.FocusCuesEnabled = False
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnZoomMeno.Symbol = "57693"
        Me.btnZoomMeno.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnZoomMeno.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoomMeno.SymbolSize = 16.0!
        Me.btnZoomMeno.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnZoomPiu
        '
        Me.btnZoomPiu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZoomPiu.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnZoomPiu.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZoomPiu, "btnZoomPiu")
        Me.btnZoomPiu.FocusCuesEnabled = False
        Me.btnZoomPiu.Name = "btnZoomPiu"
        Me.btnZoomPiu.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnZoomPiu.Symbol = "57672"
        Me.btnZoomPiu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnZoomPiu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnZoomPiu.SymbolSize = 16.0!
        Me.btnZoomPiu.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PanelImmagini
        '
        Me.PanelImmagini.Controls.Add(Me.ItemPanelImmagini)
        Me.PanelImmagini.Controls.Add(Me.PanelToolbar)
        resources.ApplyResources(Me.PanelImmagini, "PanelImmagini")
        Me.PanelImmagini.Name = "PanelImmagini"
        '
        'tblImporta
        '
        resources.ApplyResources(Me.tblImporta, "tblImporta")
        Me.tblImporta.Controls.Add(Me.ProgressImporta, 1, 1)
        Me.tblImporta.Name = "tblImporta"
        '
        'ProgressImporta
        '
        Me.ProgressImporta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ProgressImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressImporta, "ProgressImporta")
        Me.ProgressImporta.Name = "ProgressImporta"
        Me.ProgressImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ProgressImporta.UseWaitCursor = True
        Me.ProgressImporta.Value = 100
        '
        'ctrImmaginiPDF
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelImmagini)
        Me.Controls.Add(Me.tblImporta)
        Me.Name = "ctrImmaginiPDF"
        Me.PanelToolbar.ResumeLayout(False)
        Me.PanelImmagini.ResumeLayout(False)
        Me.tblImporta.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ItemPanelImmagini As DevComponents.DotNetBar.ItemPanel
    Private WithEvents PanelToolbar As Panel
    Private WithEvents btnZoomMeno As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnZoomPiu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelImmagini As Panel
    Private WithEvents tblImporta As TableLayoutPanel
    Private WithEvents ProgressImporta As DevComponents.DotNetBar.Controls.CircularProgress
End Class
