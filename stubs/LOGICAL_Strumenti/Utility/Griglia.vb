' Stand-in for LOGICAL_Strumenti.Utility.Griglia: which keys move through a grid.
Namespace Utility.Griglia
    Public Module Griglia
        Public Function IsKeyNavigazione(ByVal tasto As Keys) As Boolean
            Select Case tasto
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Tab
                    Return True
            End Select
            Return False
        End Function
    End Module
End Namespace
