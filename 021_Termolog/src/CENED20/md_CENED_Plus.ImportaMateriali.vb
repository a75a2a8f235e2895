' Translates codes between the CENED forms and the values the program uses internally, and reads a
' comma-separated file of rows. The lookups cover province abbreviations to names, compass
' directions to export letters, relation-type codes in both directions, and classification labels
' to indices. Each function is a standalone Select Case with no shared state, so they can be
' called in any order.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports System.Web
Imports TERMOLOG.Strumenti
Imports Newtonsoft.Json

Namespace CENED20
Partial Module md_CENED_Plus

    Public Function ProvinciaDaSiglaANome(sigla As String) As String

        On Error Resume Next

        ' Input is upper-cased first, so "mi" and "MI" both give "Milano"; any abbreviation
        ' outside the twelve listed returns the empty string.
        Select Case sigla.ToUpper
            Case "BG"
                Return "Bergamo"
            Case "BS"
                Return "Brescia"
            Case "CO"
                Return "Como"
            Case "CR"
                Return "Cremona"
            Case "LC"
                Return "Lecco"
            Case "LO"
                Return "Lodi"
            Case "MN"
                Return "Mantova"
            Case "MI"
                Return "Milano"
            Case "MB"
                Return "Monza e Brianza"
            Case "PV"
                Return "Pavia"
            Case "SO"
                Return "Sondrio"
            Case "VA"
                Return "Varese"
            Case Else
                Return ""
        End Select


    End Function

    Public Function Direzione_PerEsportazione(Direzione As String) As String

        On Error Resume Next

        ' Only the west-facing directions change letter: "W" becomes "O", "NW" becomes "NO" and
        ' "SW" becomes "SO", while "-" becomes "H". Any other value reaches no Return, so the
        ' function gives Nothing, the default for String.
        Select Case Direzione.ToUpper
            Case "N"
                Return "N"
            Case "E"
                Return "E"
            Case "W"
                Return "O"
            Case "S"
                Return "S"

            Case "NE"
                Return "NE"
            Case "NW"
                Return "NO"

            Case "SE"
                Return "SE"
            Case "SW"
                Return "SO"

            Case "-"
                Return "H"

        End Select


    End Function

    ''' <summary>
    ''' ritorna valore 20 compatibile con epix
    ''' </summary>
    ''' <param name="tiporelazione_cened"></param>
    ''' <returns></returns>
    Public Function TipoRelazione_Legge192_DaCened_AEpix(tiporelazione_cened As Integer) As Integer

        On Error Resume Next

        ' The mapping is not monotonic: CENED 11 maps to 8, while 8 and 9 map to 9 and 10. Codes
        ' not listed, for example 10, reach no Return and give 0, the same result as code 1.
        Select Case tiporelazione_cened

            Case 1
                Return 0


            Case 2
                Return 1
            Case 3
                Return 2
            Case 4
                Return 3
            Case 5

                Return 5
            Case 6
                Return 6
            Case 7
                Return 7
            Case 11
                Return 8
            Case 8
                Return 9
            Case 9
                Return 10
            Case 12
                Return 11
            Case 13
                Return 12

        End Select

    End Function

    ''' <summary>
    ''' ritorna valore 20 compatibile con cened
    ''' </summary>
    ''' <param name="tiporelazione_Epix"></param>
    ''' <returns></returns>
    Public Function TipoRelazione_Legge192_DaEpix_ACened(tiporelazione_Epix As Integer) As Integer

        On Error Resume Next

        ' This is not an exact inverse of the function above: both 1 and 4 map to 2, so 4
        ' round-trips as 4 to 2 to 1. Unlisted inputs give 0.
        Select Case tiporelazione_Epix

            Case 0
                Return 1


            Case 1
                Return 2
            Case 2
                Return 3
            Case 3
                Return 4
            Case 4
                Return 2
            Case 5

                Return 5
            Case 6
                Return 6
            Case 7
                Return 7
            Case 8
                Return 11
            Case 9
                Return 8
            Case 10
                Return 9
            Case 11
                Return 12
            Case 12
                Return 13


        End Select

    End Function

    ''' <summary>
    ''' ritorna una delle caselle del quadro 1.5 del cened
    ''' </summary>
    ''' <param name="classe">casella quadro 1.6 del cened es: "E.1(3)", "E.1(2)", "E.1(1)", "E.2", "E.3", "E.4(1)", "E.4(2)", "E.4(3)", "E.5", "E.6(1)", "E.6(2)", "E.6(3)", "E.7", "E.8" </param>
    ''' <returns>ritorna una delle caselle del quadro 1.5 del cened</returns>
    Public Function DammiNumeroClassificazione(classe As String) As String

        ' Matching is exact and case-sensitive, so "e.2" or "E.2 " fall to the final Return. The
        ' integers are implicitly converted to strings, for example "E.5" gives "8".
        Select Case classe

            Case "E.1(1)"
                Return 0

            Case "E.1(2)"
                Return 1

            Case "E.1(3)"
                Return 2

            Case "E.2"
                Return 3

            Case "E.3"
                Return 4

            Case "E.4(1)"
                Return 5

            Case "E.4(2)"
                Return 6

            Case "E.4(3)"
                Return 7

            Case "E.5"
                Return 8

            Case "E.6(1)"
                Return 9

            Case "E.6(2)"
                Return 10

            Case "E.6(3)"
                Return 11

            Case "E.7"
                Return 12

            Case "E.8"
                Return 13
        End Select

        ' Unknown labels give 0, the same result as "E.1(1)", so the two cases look identical to a
        ' caller.
        Return 0
    End Function

    ''' <summary>
    ''' importa il file come materiali legge 192 solo nel momento in cui ci serve
    ''' </summary>
    ''' 
    Public Sub ImportaMaterialiCENED()

        'importa file csv come database degli elementi passato
        Dim path As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "EpiX5\Cened_20\materiali.csv")
        Dim row As String()
        Dim delimitatore As String = ","
        ' TextFieldParser opens the file at the desktop path built above. A missing file throws
        ' here, because this sub has no error handler.
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(path)
            MyReader.SetDelimiters(delimitatore)

            While Not MyReader.EndOfData
                ' Each call consumes one record and splits it on commas into row; by default the
                ' parser also honours quoted fields, so a comma inside quotes stays part of one
                ' value.
                row = MyReader.ReadFields

                Dim obj As New Archivi.Elementi.Materiale

            End While
        End Using


    End Sub
End Module
End Namespace
