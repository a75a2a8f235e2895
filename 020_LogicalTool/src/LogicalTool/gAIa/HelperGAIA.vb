' Maps a count of errors to one of the gAIa images stored in the project resources. The module
' keeps no state, so the function can be called at any time.
Imports My.Resources

Namespace LogicalTool.gAIa
Public Module HelperGAIA
    ''' <summary>
    ''' Tabella conversione immagine di gAIa in base al numero di errori compiuti.
    ''' </summary>
    Public Function ImmagineGAIA(nrErrori As Integer) As Image
        ' For example, 0 returns GAIA_LOW_OK, 3 returns GAIA_LOW_3 and 12 returns GAIA_LOW_9.
        ' Negative counts fall to Case Else and get the OK image.
        Select Case nrErrori
            Case 0 : Return Resources.GAIA_LOW_OK

            Case 1 : Return Resources.GAIA_LOW_1
            Case 2 : Return Resources.GAIA_LOW_2
            Case 3 : Return Resources.GAIA_LOW_3
            Case 4 : Return Resources.GAIA_LOW_4
            Case 5 : Return Resources.GAIA_LOW_5
            Case 6 : Return Resources.GAIA_LOW_6
            Case 7 : Return Resources.GAIA_LOW_7
            Case 8 : Return Resources.GAIA_LOW_8
            Case Is >= 9 : Return Resources.GAIA_LOW_9

            Case Else : Return Resources.GAIA_LOW_OK
        End Select
    End Function   ' ImmagineGAIA
End Module
End Namespace
