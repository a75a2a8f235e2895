' Stand-in for Syncfusion.GridExcelConverter.ConverterOptions: what of a grid goes to the workbook besides its cells.
Namespace Syncfusion.GridExcelConverter
    <Flags>
    Public Enum ConverterOptions
        [Default] = 0
        RowHeaders = 1
        ColumnHeaders = 2
        Visible = 4
        ' named by part 026 (FEM results export)
        OptionsFormatWithoutIndent = 8
        ' named by 021's Consip results export
        RowHeight = 16
        Colors = 32
    End Enum
End Namespace
