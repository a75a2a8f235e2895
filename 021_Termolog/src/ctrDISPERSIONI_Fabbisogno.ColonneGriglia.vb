Partial Public Class ctrDISPERSIONI_Fabbisogno

    ''' <summary>
    ''' Columns of the result grids: the label block spans Codice–Descrizione (2–3), the twelve
    ''' months run from GradiG (5) to Zeta (16), the last column (nColonneTotali).
    ''' </summary>
    Private Enum IND_GRID
        Codice = 2
        Descrizione = 3
        GradiG = 5
        Zeta = 16
    End Enum

    ''' <summary>
    ''' Kinds of clDispersione_11300.tipo: 3 is the thermal bridge shown as a sub-row of its element.
    ''' </summary>
    Private Enum E_DISPERSIONI_11300
        Ponte_Termico_lineare = 3
    End Enum

    ' monthly energies are in MJ: divided by 3.6 they read in kWh, with two decimals
    Private Const DIVISORE_DA_JOULE_A_KWH As Double = 3.6
    Private Const FORMATO_NUMERI_2_DEC As String = "#,##0.00"

    ' name of the heating plant the tables are about
    Private Nome As String = ""

End Class
