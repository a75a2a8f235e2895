' Stand-in for Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior: how the designer keeps a grid's cells.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridSerializeCellsBehavior
        None
        IncludeCurrentCellOnly
        DoNotSerializeCells
        SerializeIntoCode
        SerializeAsRangeStylesIntoCode
        SerializeIntoResource
        Disabled
        ExcludeStaticCells
        IncludeStyles
        SerializeAsString
        SerializeValue
        SerializeText
        SerializeDisplayText
        SerializeData
        ValueOnly
        IncludeContent
        CurrentCellsOnly
        SerializeDataModel
        SerializeValues
        ' named by part 024 (PDC)
        IncludeDefault = 19
        ' named by part 028 (solar)
        SerializeCellsAndProperties = 20
        ExcludeHidden = 21
        ' named by part 026 (FEM results grid)
        UnformattedText = 22
        ' named by 021 (the buildings' summary grid)
        [Default] = 23
        ' named by 021 (the zone panel's grids)
        SerializeRowCount = 24
        ' named by 021's heat-loss table
        SerializeAllCells = 25
        ' named by 021's generation results grid
        ShadowTable = 26
        SerializeCoveredRange = 27 ' used by 021 frmComputoMateriali.Designer.vb
    End Enum
End Namespace
