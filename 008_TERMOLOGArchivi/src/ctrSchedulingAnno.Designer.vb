Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSchedulingAnno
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSchedulingAnno))
        Me.gridAnno = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelNoSchedule = New System.Windows.Forms.Panel()
        Me.lblMessaggio = New DevComponents.DotNetBar.LabelX()
        Me.btnNuovoProfilo = New DevComponents.DotNetBar.ButtonX()
        CType(Me.gridAnno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNoSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle1.StyleInfo.TextMargins.Left = 0
        GridBaseStyle1.StyleInfo.TextMargins.Right = 0
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        '
        'gridAnno
        '
        Me.gridAnno.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridAnno.ColCount = 28
        Me.gridAnno.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridAnno.DefaultColWidth = 18
        Me.gridAnno.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridAnno, "gridAnno")
        Me.gridAnno.Name = "gridAnno"
        Me.gridAnno.Properties.ColHeaders = False
        Me.gridAnno.Properties.RowHeaders = False
        Me.gridAnno.RowCount = 25
        Me.gridAnno.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridAnno.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridAnno.ShowColumnHeaders = False
        Me.gridAnno.ShowRowHeaders = False
        Me.gridAnno.SmartSizeBox = False
        Me.gridAnno.UseRightToLeftCompatibleTextBox = True
        Me.gridAnno.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelNoSchedule
        '
        Me.PanelNoSchedule.Controls.Add(Me.btnNuovoProfilo)
        Me.PanelNoSchedule.Controls.Add(Me.lblMessaggio)
        resources.ApplyResources(Me.PanelNoSchedule, "PanelNoSchedule")
        Me.PanelNoSchedule.Name = "PanelNoSchedule"
        '
        'lblMessaggio
        '
        resources.ApplyResources(Me.lblMessaggio, "lblMessaggio")
        '
        '
        '
        Me.lblMessaggio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'btnNuovoProfilo
        '
        Me.btnNuovoProfilo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNuovoProfilo, "btnNuovoProfilo")
        Me.btnNuovoProfilo.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnNuovoProfilo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovoProfilo.FocusCuesEnabled = False
        Me.btnNuovoProfilo.Name = "btnNuovoProfilo"
        Me.btnNuovoProfilo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ctrSchedulingAnno
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelNoSchedule)
        Me.Controls.Add(Me.gridAnno)
        Me.Name = "ctrSchedulingAnno"
        CType(Me.gridAnno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNoSchedule.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridAnno As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelNoSchedule As System.Windows.Forms.Panel
    Friend WithEvents lblMessaggio As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnNuovoProfilo As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
