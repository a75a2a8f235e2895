Namespace TERMOLOG.IG
    ''' <summary>Where the IG shows the property window of the element being drawn (the general options' IG.FinestraProprieta), in the order of its menu.</summary>
    Public Enum E_FINESTRAPROPRIETA
        DiLato = 0
        Piccola = 1
        Grande = 2
    End Enum
End Namespace
