' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo: one cell of a grid (or a base, row or column style): its text and look.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Inherits Syncfusion.Styles.StyleInfoBase
        Private _font As GridFontInfo

        Private _text As String = ""
        Private _valore As Object
        ' The model whose cell this is (as its grid reads it), told when the text changes.
        Friend Modello As GridModel

        ' The cell's text; setting it drops the value set through CellValue.
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                _valore = Nothing
                If Modello IsNot Nothing Then Modello.AvvisaTesto()
            End Set
        End Property
        Public Property CellType As String = "TextBox"
        Public Property CellValueType As Type = GetType(String)
        Public Property CellAppearance As GridCellAppearance
        Public Property HorizontalAlignment As GridHorizontalAlignment
        Public Property VerticalAlignment As GridVerticalAlignment
        Public Property TextColor As System.Drawing.Color
        Public Property BackColor As System.Drawing.Color
        Public Property Interior As Syncfusion.Drawing.BrushInfo
        Public ReadOnly Property Borders As New GridBordersInfo
        Public Property Tag As Object
        Public Property Control As System.Windows.Forms.Control
        Public Property ChoiceList As System.Collections.Specialized.StringCollection
        Public Property ExclusiveChoiceList As Boolean
        Public Property ImageList As System.Windows.Forms.ImageList
        Public Property ImageIndex As Integer = -1
        Public Property ImageSizeMode As GridImageSizeMode
        Public Property BaseStyle As String = ""
        Public Property CellTipText As String = ""
        Public Property Format As String = ""
        Public ReadOnly Property ValidateValue As New GridCellValidateValueInfo
        ' one pixel of text margin left and right, as the real grid's standard style has; a style's margins are its own
        ' (setting them takes the values of the margins given)
        Private _textMargins As New GridMarginsInfo(1, 0, 1, 0)
        Public Property TextMargins As GridMarginsInfo
            Get
                Return _textMargins
            End Get
            Set(value As GridMarginsInfo)
                _textMargins = New GridMarginsInfo(value.Left, value.Top, value.Right, value.Bottom)
            End Set
        End Property
        Public Property BorderMargins As New GridMarginsInfo
        Public ReadOnly Property CurrencyEdit As New GridCurrencyEditInfo
        Public Property AutoSize As Boolean
        Public Property BackgroundImage As System.Drawing.Image
        Public Property BackgroundImageMode As GridBackgroundImageMode
        Public Property WrapText As Boolean = True
        Public Property DropDownStyle As GridDropDownStyle
        Public Property ShowButtons As GridShowButtons
        Public Property CheckBoxOptions As GridCheckBoxCellInfo
        Public Property StrictValueType As Boolean
        Public Property Enabled As Boolean = True
        Public Property NumericUpDown As GridNumericUpDownCellInfo
        Public Property Trimming As System.Drawing.StringTrimming

        ' The cell's value as it was set (a number stays a number), its text when it was set as text.
        Public Property CellValue As Object
            Get
                Return If(_valore, Text)
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
                If Not TypeOf value Is DBNull Then _valore = value
            End Set
        End Property

        Friend Function MemberwiseCopy() As Object
            Dim copia = CType(MemberwiseClone(), GridStyleInfo)
            copia.TextMargins = TextMargins
            Return copia
        End Function

        Public Property Font As GridFontInfo
            Get
                If _font Is Nothing Then _font = New GridFontInfo()
                Return _font
            End Get
            Set(value As GridFontInfo)
                _font = value
            End Set
        End Property
        Public Property Clickable As Boolean = True
        Public Property FloodCell As Boolean

        Public Property CultureInfo As System.Globalization.CultureInfo
        Public Property AutoCompleteInEditMode As GridComboSelectionOptions
        ' The value GridFormulaEngine computed for a formula cell ("=..."), as text.
        Friend Property ValoreFormula As String
        ' The text as the cell shows it: its number formatted with Format, else the text itself.
        Public ReadOnly Property FormattedText As String
            Get
                Dim d As Double
                If ValoreFormula IsNot Nothing Then Return ValoreFormula
                If Not String.IsNullOrEmpty(Format) AndAlso Double.TryParse(Text, d) Then Return d.ToString(Format)
                Return Text
            End Get
        End Property

        ' Where the text sits: Left/Center/Right set HorizontalAlignment, Default leaves it.
        Public Property TextAlign As GridTextAlign
            Get
                Return _textAlign
            End Get
            Set(value As GridTextAlign)
                _textAlign = value
                Select Case value
                    Case GridTextAlign.Left : HorizontalAlignment = GridHorizontalAlignment.Left
                    Case GridTextAlign.Center : HorizontalAlignment = GridHorizontalAlignment.Center
                    Case GridTextAlign.Right : HorizontalAlignment = GridHorizontalAlignment.Right
                End Select
            End Set
        End Property
        Private _textAlign As GridTextAlign

    End Class
End Namespace
