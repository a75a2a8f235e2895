''' <summary>
''' Maps E_TABELLA values to database table names and to each table's key column name, through two
''' private shared lookups.
''' </summary>
Public Class clVarie

    Public Enum E_TABELLA
        Collettori
        T
        Curve
        Rubinetti
        Valvole
        Caldaie
        Pannelli
        Caloriferi
        Tubi
        Ventilconvettori
    End Enum
    ''' <summary>
    ''' Names do not always match the enum member: Valvole gives "valvole" and Caldaie gives
    ''' "Caldaia". A value outside the enum gives an empty string.
    ''' </summary>
    Private Shared Function tabella(ByVal quale As E_TABELLA) As String
        Select Case quale
            Case E_TABELLA.Collettori
                Return "Collettori"
            Case E_TABELLA.T
                Return "T"
            Case E_TABELLA.Curve
                Return "Curve"
            Case E_TABELLA.Rubinetti
                Return "Rubinetti"
            Case E_TABELLA.Valvole
                Return "valvole"
            Case E_TABELLA.Caldaie
                Return "Caldaia"
            Case E_TABELLA.Pannelli
                Return "Pannelli"
            Case E_TABELLA.Caloriferi
                Return "Caloriferi"
            Case E_TABELLA.Tubi
                Return "Tubi"
            Case E_TABELLA.Ventilconvettori
                Return "Ventilconvettori"
            Case Else
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' Only Collettori, Caldaie, Caloriferi and Ventilconvettori have their own key column; every
    ''' other value, including one outside the enum, gives "Id".
    ''' </summary>
    Private Shared Function tabellaID(ByVal quale As E_TABELLA) As String
        Select Case quale
            Case E_TABELLA.Collettori
                Return "Idcollettore"

            Case E_TABELLA.Caldaie
                Return "IdCaldaia"
            Case E_TABELLA.Caloriferi
                Return "idRadiatore"
            Case E_TABELLA.Ventilconvettori
                Return "IDVENTILCONVETTORE"
            Case Else
                Return "Id"

        End Select

    End Function
End Class
