Partial Public Class ctrDispersioniGriglia
    ''' <summary>
    ''' The grid's column numbers (integers, as the column lists and tuples take them), as the code's own numbered cells and
    ''' E_COL count them (column 0 is the row header); UM is the one column the code names that it does not add.
    ''' </summary>
    Friend NotInheritable Class Colonnas
        Public Const BLOCCATO As Integer = 1
        Public Const ELEMENTO As Integer = 2
        Public Const CODICE As Integer = 3
        Public Const TIPO As Integer = 4
        Public Const DISPERDE As Integer = 5
        Public Const VERSO As Integer = 6
        Public Const ORIENTAMENTO As Integer = 7
        Public Const ANGOLO As Integer = 8
        Public Const AREA As Integer = 9
        Public Const LUNGHEZZA_H1 As Integer = 10
        Public Const ALTEZZA_H1 As Integer = 11
        Public Const ALTEZZA_H2 As Integer = 12
        Public Const COLORE As Integer = 13
        Public Const COMPOSIZIONE_COLORE As Integer = 14
        Public Const U As Integer = 15
        Public Const HO As Integer = 16
        Public Const [DO] As Integer = 17
        Public Const FO As Integer = 18
        Public Const BO As Integer = 19
        Public Const HR As Integer = 20
        Public Const AGGETTO_VERTICALE_L_SX As Integer = 21
        Public Const AGGETTO_ORIZZONTALE_D_SX As Integer = 22
        Public Const AGGETTO_VERTICALE_B_SX As Integer = 23
        Public Const AGGETTO_VERTICALE_L_DX As Integer = 24
        Public Const AGGETTO_ORIZZONTALE_D_DX As Integer = 25
        Public Const AGGETTO_VERTICALE_B_DX As Integer = 26
        Public Const BLOCCATO_SCENARIO As Integer = 27
        Public Const GRUPPO As Integer = 28
        Public Const ID As Integer = 29
        Public Const GUID As Integer = 30
        Public Const PRECALCOLATA As Integer = 31
        Public Const UM As Integer = 32
    End Class
End Class
