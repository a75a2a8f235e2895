' Shows one row of a recent-files list as four labels (name, date, address, type) laid out in a
' table, with background colours for hover and selection. New_Load fills the labels and a tooltip
' from a recent-file record. Mouse events on the labels are passed on as events of the row itself,
' and a left double-click raises ApriFile. The width properties write straight into the table's
' column styles, so the row's layout can be changed at runtime.
Imports System.ComponentModel

Public Class ctrFileRecente

    ''' <summary>
    ''' Values index tblFile.ColumnStyles, so their order must match the table's column order.
    ''' </summary>
    Private Enum E_COL As Integer
        Nome = 0
        Data = 1
        Indirizzo = 2
        Tipo = 3
    End Enum

#Region "METODI VA PERSONALIZZATI"
    Public Sub New()
        InitializeComponent()

        Init_Form()
    End Sub

    Public Event ApriFile As EventHandler

    ''' <summary>
    ''' Hidden from the designer and not serialized, so widths are only applied at runtime; the unit
    ''' depends on each column style's SizeType.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property WidthDataModifica As Single
        Get
            Return tblFile.ColumnStyles(E_COL.Data).Width
        End Get
        Set(value As Single)
            tblFile.ColumnStyles(E_COL.Data).Width = value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property WidthIndirizzo As Single
        Get
            Return tblFile.ColumnStyles(E_COL.Indirizzo).Width
        End Get
        Set(value As Single)
            tblFile.ColumnStyles(E_COL.Indirizzo).Width = value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property WidthTipo As Single
        Get
            Return tblFile.ColumnStyles(E_COL.Tipo).Width
        End Get
        Set(value As Single)
            tblFile.ColumnStyles(E_COL.Tipo).Width = value
        End Set
    End Property

#End Region

#Region "SUPPORTO E VARIABILI"
    Private SuperTooltip As New DevComponents.DotNetBar.SuperTooltip

    Private ColorDefault As Color = Color.White
    Private ColorHover As Color = CostantiColori.VERDE_CHIARISSIMO
    Private ColorSelected As Color = CostantiColori.VERDE_D2EAD2
#End Region


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <DefaultValue(False)> _
    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(value As Boolean)
            ' Setting the same value again does nothing; clearing the selection restores the
            ' default colour even while Hover is still true.
            If _Selected = value Then Exit Property
            _Selected = value
            Me.BackColor = IIf(value, ColorSelected, ColorDefault)
        End Set
    End Property
    Private _Selected As Boolean = False

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <DefaultValue(False)> _
    Public Property Hover As Boolean
        Get
            Return _Hover
        End Get
        Set(value As Boolean)
            If _Hover = value Then Exit Property
            _Hover = value

            ' While the row is selected, hover changes only record the flag and keep the selected
            ' colour.
            If Selected Then Exit Property
            Me.BackColor = IIf(value, ColorHover, ColorDefault)
        End Set
    End Property
    Private _Hover As Boolean = False

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so the labels and line already exist.
    ''' </summary>
    Private Sub Init_Form()
        Me.BackColor = ColorDefault
        Tooltip_InitSuperTooltip(SuperTooltip)
        SuperTooltip.MinimumTooltipSize = New Size(500, 0)

        lblFile.Font = clFont.FontStandard(14, True)
        lblFile.TextAlign = ContentAlignment.MiddleLeft

        lblFile.AutoEllipsis = True

        ' The other labels reuse the same font object as lblFile.
        lblData.Font = lblFile.Font
        lblData.TextAlign = ContentAlignment.MiddleLeft

        lblIndirizzo.Font = lblFile.Font
        lblIndirizzo.TextAlign = ContentAlignment.MiddleLeft
        lblIndirizzo.AutoEllipsis = True

        lblTipo.Font = lblFile.Font
        lblTipo.TextAlign = ContentAlignment.MiddleLeft


        LineFooter.Thickness = 1
        ' Matching the height to the thickness keeps the footer line one pixel tall.
        LineFooter.Height = LineFooter.Thickness
        LineFooter.ForeColor = CostantiColori.GRIGIO_206
    End Sub

    Public Sub New_Load(file As Archivi.FileRecenti)
        ' Any failing assignment is skipped and the next runs, so a bad record leaves some labels
        ' unchanged instead of throwing.
        On Error Resume Next

        lblFile.Text = file.FileName
        lblData.Text = file.DataToString
        lblIndirizzo.Text = file.Indirizzo
        lblTipo.Text = file.TipoToString
        ' The tooltip is attached only to the name label.
        Tooltip_CreaSuper(SuperTooltip, lblFile, "APRI", $"Doppio click per aprire il file{HTML_BreakLine}{file.FilePath}", Nothing)
    End Sub


    Private Sub lblFile_MouseClick(sender As Object, e As MouseEventArgs) Handles lblFile.MouseClick, lblTipo.MouseClick, lblIndirizzo.MouseClick, lblData.MouseClick
        ' Label coordinates go to screen coordinates and then to row coordinates: a click at (5,3)
        ' on a label placed at (200,0) is reported as (205,3).
        Dim pointToClient As Point = sender.PointToScreen(e.Location)
        pointToClient = Me.PointToClient(pointToClient)

        Dim eNew As New MouseEventArgs(e.Button,
                                       e.Clicks,
                                       pointToClient.X,
                                       pointToClient.Y,
                                       e.Delta)

        OnMouseClick(eNew)
        ' Selection is set after the click is raised, so click handlers still see the previous
        ' Selected value.
        Me.Selected = True
    End Sub

#Region "RISOLVI UCNONTROL"
    Private Sub lblFile_MouseEnter(sender As Object, e As EventArgs) Handles lblFile.MouseEnter, lblTipo.MouseEnter, lblIndirizzo.MouseEnter, lblData.MouseEnter
        OnMouseEnter(e)
        ' Hover is set true here and is cleared only through the public property.
        Me.Hover = True
    End Sub

    Private Sub lblFile_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lblFile.MouseDoubleClick, lblTipo.MouseDoubleClick, lblIndirizzo.MouseDoubleClick, lblData.MouseDoubleClick
        ' Only the left button opens the file, and the sender is the row, not the label.
        If e.Button = MouseButtons.Left Then RaiseEvent ApriFile(Me, EventArgs.Empty)
    End Sub
#End Region
End Class
