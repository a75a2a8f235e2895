Namespace Classi.Grid

    ''' <summary>
    ''' Tipo delle celle di una colonna di LogicalGrid (il tipo di cella della griglia che lo mostra).
    ''' </summary>
    Public Enum GRID_CELL_TYPE
        Text
        TestoLibero
        Numerico
        CheckBox
        DropList
    End Enum

End Namespace
