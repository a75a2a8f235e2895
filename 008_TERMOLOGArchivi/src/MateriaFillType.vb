''' <summary>
''' A material's fill (Materiale.TipoFill), in the order of cmbRiempimento's items and of
''' Materiale_DisegnaRiempimento's cases: 8 hands on to the standard symbols (E_FILL_STANDARD).
''' </summary>
Public Enum MateriaFillType
    Empty = 0
    Beam = 1
    HorizontalBrick = 2
    DiagonalBrick = 3
    ForwardDiagonal = 4
    BackwardDiagonal = 5
    Rhomb = 6
    Graph = 7
    Standard = 8
    PConc = 9
    VConc = 10
    CanIntr = 11
End Enum
