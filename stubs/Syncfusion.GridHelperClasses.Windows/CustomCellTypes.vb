' Stand-in for Syncfusion.GridHelperClasses.CustomCellTypes: the names of the extra cell types a grid can register.
Namespace Syncfusion.GridHelperClasses
    Public Enum CustomCellTypes
        ButtonEditCellModel
        CellTypeNumerictesto
        ComboBox
        ComboBoxCell
        CostoEditable
        CurrencyCell
        DateTimeEx
        [Decimal]
        [Double]
        DoubleReadOnly
        GridDoubleCellModel
        GridNumericPercCell
        GridNumericSingleCell
        LinkLabel
        Numeric
        NumericIncrementunderlinedELEC
        PercentEditable
        PictureBox
        PictureBoxCellModel
        ReadOnlyLabelEditModel
        RightAlignedDoubleWithConstraint
    End Enum
End Namespace
