' Translates CENED input codes into this program's own values: building use into a classification
' pair, room type into a per-use index, and element type into a unique code string. It also reads
' a datiOutput object from an XML file and returns the most frequent value in a list of integers.
' The mapping methods are pure lookups with a fallback when no case matches. GetCodice is the only
' method with shared state: it records every code it hands out in the class-level listaCodici
' collection, so later calls never return a code already in that collection.
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports Termolog.CENED_2_0
Imports TERMOLOG.Archivi.clProgetto
Imports System.Text
Imports System.Xml
Imports System.IO

Namespace CENED0_2
Partial Public Class Importa_CENED2
    ''' <summary>
    ''' classificazione CENED->classificazione Cost&Parameter
    ''' </summary>
    Private Sub settaClassificazione(destinazioneUso As Integer, ByRef classificazione As E_CLASSIFICAZIONE, ByRef subClassificazione As E_SUBCLASSIFICAZIONE)
        ' Integers are assigned straight to the enum ByRef parameters. Any destinazioneUso with no
        ' case (for example 1, 4, 10, 14 or anything above 23) leaves both arguments exactly as
        ' the caller passed them. Cases that set only classificazione (5 to 9 and 18 to 23) leave
        ' subClassificazione unchanged. Uses 11 and 13 give the same pair (6, 2).
        Select Case destinazioneUso
            Case 2
                classificazione = 0
                subClassificazione = 0
            Case 3
                classificazione = 0
                subClassificazione = 1
            Case 5
                classificazione = 1
            Case 6
                classificazione = 2
            Case 7
                classificazione = 3
            Case 8
                classificazione = 4
            Case 9
                classificazione = 5
            Case 11
                classificazione = 6
                subClassificazione = 2
            Case 12
                classificazione = 6
                subClassificazione = 3
            Case 13
                classificazione = 6
                subClassificazione = 2
            Case 15
                classificazione = 7
                subClassificazione = 5
            Case 16
                classificazione = 7
                subClassificazione = 4
            Case 17
                classificazione = 7
                subClassificazione = 6
            Case 18
                classificazione = 8
            Case 19
                classificazione = 9
            Case 20
                classificazione = 10
            Case 21
                classificazione = 11
            Case 22
                classificazione = 12
            Case 23
                classificazione = 13
        End Select
    End Sub

    ''' <summary>
    ''' Returns a zero-based room index inside the list for the given use. Example: destinazioneUso
    ''' 8 with tipoAmbiente 15 matches the fourth entry and returns 3. An unmatched use, or an
    ''' unmatched room type inside a matched use, leaves the Select and reaches the final Return 0,
    ''' so unknown input can't be told apart from the first entry.
    ''' </summary>
    Public Function settaAmbiente(destinazioneUso As Integer, tipoAmbiente As Integer) As Integer
        Select Case destinazioneUso
            Case 2
                Return 0
            Case 3
                Return 0
            Case 5
                Return 0
            Case 6
                ' In most groups, room types 57 and 58 take the two indices right after that use's
                ' specific room types.
                Select Case tipoAmbiente
                    Case 1
                        Return 0
                    Case 2
                        Return 1
                    Case 3
                        Return 2
                    Case 4
                        Return 3
                    Case 5
                        Return 4
                    Case 6
                        Return 5
                    Case 57
                        Return 6
                    Case 58
                        Return 7
                End Select
            Case 7
                Select Case tipoAmbiente
                    Case 7
                        Return 0
                    Case 8
                        Return 1
                    Case 9
                        Return 2
                    Case 10
                        Return 3
                    Case 11
                        Return 4
                    Case 57
                        Return 5
                    Case 58
                        Return 6
                End Select
            Case 8
                Select Case tipoAmbiente
                    Case 12
                        Return 0
                    Case 13
                        Return 1
                    Case 14
                        Return 2
                    Case 15
                        Return 3
                    Case 16
                        Return 4
                    Case 17
                        Return 5
                    Case 18
                        Return 6
                    Case 19
                        Return 7
                    Case 20
                        Return 8
                    Case 57
                        Return 9
                    Case 58
                        Return 10
                End Select
            Case 9
                Select Case tipoAmbiente
                    Case 21
                        Return 0
                    Case 22
                        Return 1
                    Case 23
                        Return 2

                    Case 57
                        Return 3
                    Case 58
                        Return 4
                End Select

            Case 11
                Select Case tipoAmbiente
                    ' Index 1 is never produced for use 11, so 57 and 58 become 2 and 3.
                    Case 24
                        Return 0

                    Case 57
                        Return 2
                    Case 58
                        Return 3
                End Select
            Case 12
                Select Case tipoAmbiente
                    Case 25
                        Return 0
                    Case 26
                        Return 2


                    Case 57
                        Return 3
                    Case 58
                        Return 4
                End Select
            Case 13
                Select Case tipoAmbiente
                    ' Use 13 starts at index 1 for room type 27, not at 0.
                    Case 27
                        Return 1

                    Case 57
                        Return 2
                    Case 58
                        Return 3
                End Select
            Case 15
                Select Case tipoAmbiente
                    Case 28
                        Return 0
                    Case 29
                        Return 1
                    Case 30
                        Return 2


                    Case 57
                        Return 3
                    Case 58
                        Return 4
                End Select
            Case 16
                Select Case tipoAmbiente
                    Case 31
                        Return 0
                    ' Room types 5 and 6 also appear under use 6. Only destinazioneUso decides
                    ' which index they get: here 2 and 3, there 4 and 5.
                    Case 5
                        Return 2
                    Case 6
                        Return 3

                    Case 57
                        Return 4
                    Case 58
                        Return 5
                End Select
            Case 17
                Select Case tipoAmbiente
                    Case 32
                        Return 0


                    Case 57
                        Return 1
                    Case 58
                        Return 2
                End Select
            Case 18
                Select Case tipoAmbiente
                    Case 33
                        Return 0
                    Case 34
                        Return 1
                    Case 35
                        Return 2
                    Case 36
                        Return 3
                    Case 37
                        Return 4
                    Case 38
                        Return 5
                    Case 39
                        Return 6

                    Case 57
                        Return 7
                    Case 58
                        Return 8
                End Select
            Case 19
                Select Case tipoAmbiente
                    Case 40
                        Return 0
                    Case 41
                        Return 1


                    Case 57
                        Return 2
                    Case 58
                        Return 3
                End Select
            Case 20
                Select Case tipoAmbiente
                    Case 42
                        Return 0
                    Case 43
                        Return 1
                    Case 44
                        Return 2


                    Case 57
                        Return 3
                    Case 58
                        Return 4
                End Select

            Case 21
                Select Case tipoAmbiente
                    ' Room types 45 and 46 both map to index 0.
                    Case 45
                        Return 0
                    Case 46
                        Return 0

                    Case 57
                        Return 2
                    Case 58
                        Return 3
                End Select
            Case 22
                Select Case tipoAmbiente
                    Case 47
                        Return 0
                    Case 48
                        Return 1
                    Case 49
                        Return 2
                    Case 50
                        Return 3
                    Case 51
                        Return 4
                    Case 52
                        ' For use 22, room types 52 to 56 come after the slots taken by 57 and 58,
                        ' so they map to 7 to 11 while 57 and 58 map to 5 and 6.
                        Return 7
                    Case 53
                        Return 8
                    Case 54
                        Return 9
                    Case 55
                        Return 10
                    Case 56
                        Return 11

                    Case 57
                        Return 5
                    Case 58
                        Return 6
                End Select
            Case 23
                Return 0
        End Select
        ' The fallback for any combination with no matching case above.
        Return 0
    End Function

    ''' <summary>
    ''' Calcola il valore più ripetuto (moda) di una lista di numeri.
    ''' </summary>
    ''' <param name="list">Lista di numeri</param>
    ''' <returns>Valore più ripetuto oppure 0 se la lista è vuota o null</returns>
    Public Function albedo(list As List(Of Integer)) As Integer
        Try

            Dim dict As New Dictionary(Of Integer, Integer)

            ' LINQ GroupBy yields one group per distinct value, in order of first appearance, so
            ' each key is added to the dictionary only once.
            For Each gruppo In list.GroupBy(Function(c) c,
                                        Function(c) c,
                                        Function(key, a) New With {.key = key, .Group = a})
                dict.Add(gruppo.key, CType(gruppo.group, IEnumerable(Of Integer)).Count())
            Next

            ' Aggregate keeps the earlier entry only if its count is strictly greater, so a tie
            ' goes to the value that first appeared later. Example: {3, 5, 3, 5} gives counts 3→2
            ' and 5→2; 2 > 2 is false, so the result is 5.
            Dim valoreMassimo As Integer = dict.Aggregate(Function(x, y) If(x.Value > y.Value, x, y)).Key
            Return valoreMassimo
        Catch ex As Exception
            ' An empty list makes the unseeded Aggregate throw, and a null list makes GroupBy
            ' throw. Both end here and return 0, as the summary states.
            Return 0
        End Try
    End Function

    Public Function Deserializeoutput(ByVal filePath As String) As datiOutput
        ' Every error is swallowed. If Deserialize fails, data stays Nothing and Nothing is
        ' returned.
        On Error Resume Next
        Dim ret As New datiOutput
        ' A missing file yields an empty datiOutput rather than Nothing, while a failed read yields
        ' Nothing.
        If Not File.Exists(filePath) Then Return ret
        Dim validationErrors As New StringBuilder()

        ' The reader is disposed when the Using block ends, even if one of the statements inside
        ' it fails.
        Using reader = XmlReader.Create(filePath)
            ' Consumes the start tag of the file's root element, so the serializer reads the next
            ' element. That element must be the serialized datiOutput.
            reader.ReadStartElement()
            Dim data As datiOutput = Nothing
            Dim file_output As New XmlSerializer(GetType(datiOutput))
            ' The Object result is converted to datiOutput implicitly. On malformed XML the error
            ' is skipped, and data stays Nothing.
            data = file_output.Deserialize(reader)


            ret = data
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' With no As clause the return type is Object. Callers receive a String: either a prefix
    ''' followed by a number, or an empty string.
    ''' </summary>
    Private Function GetCodice(tipo As Integer, tipoopaca As String, tipoprecal As String)
        On Error Resume Next
        Dim privatecode As String = ""
        ' tipo picks a two-letter prefix. Types 1 and 5 look at a secondary code string instead.
        ' Any other tipo leaves the prefix empty, so the code is only the padded number.
        Select Case tipo
            Case 4
                privatecode = "PT"
            Case 2
                privatecode = "SE"
            Case 7
                privatecode = "TE"
            Case 10
                privatecode = "PO"
            Case 1
                ' An unknown or empty tipoopaca falls back to "PA".
                Select Case tipoopaca
                    Case "3"
                        privatecode = "SO"
                    Case "4"
                        privatecode = "CO"
                    Case "5"
                        privatecode = "PO"
                    Case "1"
                        privatecode = "PA"
                    Case "2"
                        privatecode = "PV"
                    Case "6"
                        privatecode = "CA"
                    Case Else
                        privatecode = "PA"
                End Select
            Case 5
                ' An unknown tipoprecal falls back to "SO". Code "8" here and "5" under tipo 1
                ' both give "PO", the same prefix as tipo 10, so all three share one number
                ' sequence.
                Select Case tipoprecal
                    Case "4"
                        privatecode = "CO"
                    Case "1"
                        privatecode = "PA"
                    Case "2"
                        privatecode = "PV"
                    Case "8"
                        privatecode = "PO"
                    Case "5"
                        privatecode = "CA"
                    Case Else
                        privatecode = "SO"
                End Select
        End Select


        Dim codice As String = ""
        Dim schema As String = "{0}{1}"
        ' Finds the lowest free number for the prefix. Example: if listaCodici already holds
        ' PT0001 and PT0002, tipo 4 yields PT0003. PadLeft gives four digits up to 9999, and 10000
        ' becomes the five-digit suffix "10000".
        For i = 1 To 10000
            codice = String.Format(schema, privatecode, i.ToString.PadLeft(4, "0"))
            If Not listaCodici.Contains(codice) Then
                ' Recording the code before returning it is what stops a later call from handing
                ' out the same code again.
                listaCodici.Add(codice)
                Return codice
            End If
        Next

        ' Reached only when every number from 1 to 10000 is already taken for this prefix.
        Return ""
    End Function

End Class
End Namespace
