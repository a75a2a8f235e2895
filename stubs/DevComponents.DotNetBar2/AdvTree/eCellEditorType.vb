' Stand-in for DevComponents.AdvTree.eCellEditorType: the editor a cell opens.
Namespace DevComponents.AdvTree
    Public Enum eCellEditorType
        [Default]
        NumericInteger
        NumericDouble
        NumericCurrency
        [Date]
        Time
        DateTime
        Custom
    End Enum
End Namespace
